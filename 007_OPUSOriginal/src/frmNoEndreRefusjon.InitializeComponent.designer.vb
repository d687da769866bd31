Friend Partial Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraJr = New OPUS.UI.General.OpusGroupBox()
		Me.DatoL = New OPUS.UI.General.OpusLabel()
		Me.lblJrTekst = New OPUS.UI.General.OpusLabel()
		Me.lDato = New OPUS.UI.General.OpusLabel()
		Me.fraHon = New OPUS.UI.General.OpusGroupBox()
		Me.chkBrukFulltHon = New OPUS.UI.General.OpusCheckBox()
		Me.tBel = New OPUS.UI.General.OpusTextBox()
		Me.cboAntall = New OPUS.UI.General.OpusComboBox()
		Me.txtDKdanmark = New OPUS.UI.General.OpusTextBox()
		Me.txtDKSFU = New OPUS.UI.General.OpusTextBox()
		Me.txtPat = New OPUS.UI.General.OpusTextBox()
		Me.txtTandTeknik = New OPUS.UI.General.OpusTextBox()
		Me.lstHon = New OPUS.UI.General.OpusListBox()
		Me._optPriceType_4 = New OPUS.UI.General.OpusRadioButton()
		Me._optPriceType_3 = New OPUS.UI.General.OpusRadioButton()
		Me._optPriceType_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optPriceType_1 = New OPUS.UI.General.OpusRadioButton()
		Me.txtMin = New OPUS.UI.General.OpusComboBox()
		Me._lbl_2 = New OPUS.UI.General.OpusLabel()
		Me._lblPriceType_0 = New OPUS.UI.General.OpusLabel()
		Me.lblDKdanmark = New OPUS.UI.General.OpusLabel()
		Me.lblDKSFU = New OPUS.UI.General.OpusLabel()
		Me.lblPat = New OPUS.UI.General.OpusLabel()
		Me._lblPriceType_4 = New OPUS.UI.General.OpusLabel()
		Me._lblPriceType_3 = New OPUS.UI.General.OpusLabel()
		Me._lblPriceType_2 = New OPUS.UI.General.OpusLabel()
		Me._lblPriceType_1 = New OPUS.UI.General.OpusLabel()
		Me.lTimetakst = New OPUS.UI.General.OpusLabel()
		Me.lMin = New OPUS.UI.General.OpusLabel()
		Me.lblAntall = New OPUS.UI.General.OpusLabel()
		Me.lblTandTeknik = New OPUS.UI.General.OpusLabel()
		Me._optPriceType_0 = New OPUS.UI.General.OpusRadioButton()
		Me.fraNoTrygdRef = New OPUS.UI.General.OpusGroupBox()
		Me.cboTid = New OPUS.UI.General.OpusComboBox()
		Me.cboTimeTillegg = New OPUS.UI.General.OpusComboBox()
		Me.lblHon = New OPUS.UI.General.OpusLabel()
		Me.lblRef = New OPUS.UI.General.OpusLabel()
		Me.lblEgen = New OPUS.UI.General.OpusLabel()
		Me.chkFrikort = New OPUS.UI.General.OpusCheckBox()
		Me.cboRef = New OPUS.UI.General.OpusComboBox()
		Me.chkDirekte = New OPUS.UI.General.OpusCheckBox()
		Me.chkTilleggSpesialist = New OPUS.UI.General.OpusCheckBox()
		Me.cmdFinnRefTakst = New OPUS.UI.General.OpusButton()
		Me.chkNoArbTid = New OPUS.UI.General.OpusCheckBox()
		Me.cboRefOrto = New OPUS.UI.General.OpusComboBox()
		Me.cboDekning = New OPUS.UI.General.OpusComboBox()
		Me.Line12 = New OPUS.UI.General.OpusLabel()
		Me.Line11 = New OPUS.UI.General.OpusLabel()
		Me.Line10 = New OPUS.UI.General.OpusLabel()
		Me.Line8 = New OPUS.UI.General.OpusLabel()
		Me.Line9 = New OPUS.UI.General.OpusLabel()
		Me.lblRefusjon = New OPUS.UI.General.OpusLabel()
		Me.Line7 = New OPUS.UI.General.OpusLabel()
		Me.Line6 = New OPUS.UI.General.OpusLabel()
		Me.Line5 = New OPUS.UI.General.OpusLabel()
		Me.Line4 = New OPUS.UI.General.OpusLabel()
		Me.Line3 = New OPUS.UI.General.OpusLabel()
		Me.lblHonTekst = New OPUS.UI.General.OpusLabel()
		Me.lblEgenTekst = New OPUS.UI.General.OpusLabel()
		Me.lblRefTakstVerdi = New OPUS.UI.General.OpusLabel()
		Me.lblRefTakstTekst = New OPUS.UI.General.OpusLabel()
		Me.Line2 = New OPUS.UI.General.OpusLabel()
		Me.Line1 = New OPUS.UI.General.OpusLabel()
		Me.lblRefTekst = New OPUS.UI.General.OpusLabel()
		Me.lblTakstNr = New OPUS.UI.General.OpusLabel()
		Me.OKPB = New OPUS.UI.General.OpusButton()
		Me.AvbrytPB = New OPUS.UI.General.OpusButton()
		Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblPriceType = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.optPriceType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.dtpBehDato = New OPUS.UI.General.OpusDateTimePicker()
		Me.cboBehTime = New System.Windows.Forms.ComboBox()
		Me.cmdFinnBehTid = New OPUS.UI.General.OpusButton()
		Me.cboNoTrygdetakst = New OPUS.UI.General.OpusComboBox()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraJr.SuspendLayout()
		Me.fraHon.SuspendLayout()
		Me.fraNoTrygdRef.SuspendLayout()
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblPriceType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optPriceType, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraJr
		'
		Me.fraJr.Controls.Add(Me.DatoL)
		Me.fraJr.Controls.Add(Me.lblJrTekst)
		Me.fraJr.Controls.Add(Me.lDato)
		Me.fraJr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraJr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraJr.Location = New System.Drawing.Point(8, 4)
		Me.fraJr.Name = "fraJr"
		Me.fraJr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraJr.Size = New System.Drawing.Size(385, 65)
		Me.fraJr.TabIndex = 52
		Me.fraJr.TabStop = False
		Me.fraJr.Text = "Journalrad"
		'
		'DatoL
		'
		Me.DatoL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.DatoL.Cursor = System.Windows.Forms.Cursors.Default
		Me.DatoL.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.DatoL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DatoL.Location = New System.Drawing.Point(45, 15)
		Me.DatoL.Name = "DatoL"
		Me.DatoL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DatoL.Size = New System.Drawing.Size(71, 17)
		Me.DatoL.TabIndex = 1
		Me.DatoL.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblJrTekst
		'
		Me.lblJrTekst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblJrTekst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblJrTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblJrTekst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblJrTekst.Location = New System.Drawing.Point(8, 34)
		Me.lblJrTekst.Name = "lblJrTekst"
		Me.lblJrTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblJrTekst.Size = New System.Drawing.Size(367, 27)
		Me.lblJrTekst.TabIndex = 2
		'
		'lDato
		'
		Me.lDato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lDato.Cursor = System.Windows.Forms.Cursors.Default
		Me.lDato.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lDato.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lDato.Location = New System.Drawing.Point(8, 15)
		Me.lDato.Name = "lDato"
		Me.lDato.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lDato.Size = New System.Drawing.Size(109, 17)
		Me.lDato.TabIndex = 0
		Me.lDato.Text = "Dato"
		'
		'fraHon
		'
		Me.fraHon.Controls.Add(Me.chkBrukFulltHon)
		Me.fraHon.Controls.Add(Me.tBel)
		Me.fraHon.Controls.Add(Me.cboAntall)
		Me.fraHon.Controls.Add(Me.txtDKdanmark)
		Me.fraHon.Controls.Add(Me.txtDKSFU)
		Me.fraHon.Controls.Add(Me.txtPat)
		Me.fraHon.Controls.Add(Me.txtTandTeknik)
		Me.fraHon.Controls.Add(Me.lstHon)
		Me.fraHon.Controls.Add(Me._optPriceType_4)
		Me.fraHon.Controls.Add(Me._optPriceType_3)
		Me.fraHon.Controls.Add(Me._optPriceType_2)
		Me.fraHon.Controls.Add(Me._optPriceType_1)
		Me.fraHon.Controls.Add(Me.txtMin)
		Me.fraHon.Controls.Add(Me._lbl_2)
		Me.fraHon.Controls.Add(Me._lblPriceType_0)
		Me.fraHon.Controls.Add(Me.lblDKdanmark)
		Me.fraHon.Controls.Add(Me.lblDKSFU)
		Me.fraHon.Controls.Add(Me.lblPat)
		Me.fraHon.Controls.Add(Me._lblPriceType_4)
		Me.fraHon.Controls.Add(Me._lblPriceType_3)
		Me.fraHon.Controls.Add(Me._lblPriceType_2)
		Me.fraHon.Controls.Add(Me._lblPriceType_1)
		Me.fraHon.Controls.Add(Me.lTimetakst)
		Me.fraHon.Controls.Add(Me.lMin)
		Me.fraHon.Controls.Add(Me.lblAntall)
		Me.fraHon.Controls.Add(Me.lblTandTeknik)
		Me.fraHon.Controls.Add(Me._optPriceType_0)
		Me.fraHon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraHon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraHon.Location = New System.Drawing.Point(184, 101)
		Me.fraHon.Name = "fraHon"
		Me.fraHon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHon.Size = New System.Drawing.Size(211, 205)
		Me.fraHon.TabIndex = 43
		Me.fraHon.TabStop = False
		Me.fraHon.Text = "Journalbeløp"
		'
		'chkBrukFulltHon
		'
		Me.chkBrukFulltHon.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBrukFulltHon.DockingControl = Nothing
		Me.chkBrukFulltHon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBrukFulltHon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBrukFulltHon.Location = New System.Drawing.Point(16, 176)
		Me.chkBrukFulltHon.Name = "chkBrukFulltHon"
		Me.chkBrukFulltHon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBrukFulltHon.Size = New System.Drawing.Size(125, 21)
		Me.chkBrukFulltHon.TabIndex = 32
		Me.chkBrukFulltHon.Text = "Bruk fullt beløp"
		Me.chkBrukFulltHon.UseVisualStyleBackColor = False
		Me.chkBrukFulltHon.Visible = False
		'
		'tBel
		'
		Me.tBel.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.tBel, True)
		Me.tBel.BackColor = System.Drawing.SystemColors.Control
		Me.tBel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.tBel, OPUS.UI.General.FieldType.NumberField)
		Me.tBel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tBel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tBel.Location = New System.Drawing.Point(144, 178)
		Me.tBel.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.tBel, 0)
		Me.ErrorProvider.SetMinSize(Me.tBel, 0)
		Me.tBel.Name = "tBel"
		Me.tBel.ReadOnly = True
		Me.tBel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tBel.Size = New System.Drawing.Size(57, 20)
		Me.tBel.TabIndex = 33
		Me.tBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cboAntall
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboAntall, True)
		Me.cboAntall.BackColor = System.Drawing.SystemColors.Window
		Me.cboAntall.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAntall.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.cboAntall, OPUS.UI.General.FieldType.NumberField)
		Me.cboAntall.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAntall.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAntall.IntegralHeight = False
		Me.cboAntall.Location = New System.Drawing.Point(144, 100)
		Me.ErrorProvider.SetMaxSize(Me.cboAntall, 0)
		Me.ErrorProvider.SetMinSize(Me.cboAntall, 0)
		Me.cboAntall.Name = "cboAntall"
		Me.cboAntall.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAntall.Size = New System.Drawing.Size(57, 22)
		Me.cboAntall.TabIndex = 28
		Me.cboAntall.Text = "cboAntall"
		Me.cboAntall.Visible = False
		'
		'txtDKdanmark
		'
		Me.txtDKdanmark.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtDKdanmark, True)
		Me.txtDKdanmark.BackColor = System.Drawing.Color.White
		Me.txtDKdanmark.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtDKdanmark, OPUS.UI.General.FieldType.NumberField)
		Me.txtDKdanmark.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDKdanmark.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDKdanmark.Location = New System.Drawing.Point(9, 142)
		Me.txtDKdanmark.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtDKdanmark, 0)
		Me.ErrorProvider.SetMinSize(Me.txtDKdanmark, 0)
		Me.txtDKdanmark.Name = "txtDKdanmark"
		Me.txtDKdanmark.ReadOnly = True
		Me.txtDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDKdanmark.Size = New System.Drawing.Size(57, 20)
		Me.txtDKdanmark.TabIndex = 29
		Me.txtDKdanmark.TabStop = False
		Me.txtDKdanmark.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDKSFU
		'
		Me.txtDKSFU.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtDKSFU, True)
		Me.txtDKSFU.BackColor = System.Drawing.SystemColors.Control
		Me.txtDKSFU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtDKSFU, OPUS.UI.General.FieldType.NumberField)
		Me.txtDKSFU.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDKSFU.Location = New System.Drawing.Point(76, 142)
		Me.txtDKSFU.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtDKSFU, 0)
		Me.ErrorProvider.SetMinSize(Me.txtDKSFU, 0)
		Me.txtDKSFU.Name = "txtDKSFU"
		Me.txtDKSFU.ReadOnly = True
		Me.txtDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDKSFU.Size = New System.Drawing.Size(57, 20)
		Me.txtDKSFU.TabIndex = 30
		Me.txtDKSFU.TabStop = False
		Me.txtDKSFU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtPat
		'
		Me.txtPat.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPat, True)
		Me.txtPat.BackColor = System.Drawing.SystemColors.Control
		Me.txtPat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPat, OPUS.UI.General.FieldType.NumberField)
		Me.txtPat.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPat.Location = New System.Drawing.Point(144, 142)
		Me.txtPat.MaxLength = 9
		Me.ErrorProvider.SetMaxSize(Me.txtPat, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPat, 0)
		Me.txtPat.Name = "txtPat"
		Me.txtPat.ReadOnly = True
		Me.txtPat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPat.Size = New System.Drawing.Size(57, 20)
		Me.txtPat.TabIndex = 31
		Me.txtPat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTandTeknik
		'
		Me.txtTandTeknik.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTandTeknik, True)
		Me.txtTandTeknik.BackColor = System.Drawing.SystemColors.Window
		Me.txtTandTeknik.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTandTeknik, OPUS.UI.General.FieldType.NumberField)
		Me.txtTandTeknik.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTandTeknik.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTandTeknik.Location = New System.Drawing.Point(144, 64)
		Me.txtTandTeknik.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtTandTeknik, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTandTeknik, 0)
		Me.txtTandTeknik.Name = "txtTandTeknik"
		Me.txtTandTeknik.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTandTeknik.Size = New System.Drawing.Size(57, 20)
		Me.txtTandTeknik.TabIndex = 27
		Me.txtTandTeknik.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTandTeknik.Visible = False
		'
		'lstHon
		'
		Me.lstHon.BackColor = System.Drawing.Color.White
		Me.lstHon.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstHon.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstHon.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstHon.ItemHeight = 14
		Me.lstHon.Location = New System.Drawing.Point(4, 12)
		Me.lstHon.Name = "lstHon"
		Me.lstHon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstHon.Size = New System.Drawing.Size(57, 18)
		Me.lstHon.TabIndex = 44
		Me.lstHon.Visible = False
		'
		'_optPriceType_4
		'
		Me._optPriceType_4.BackColor = System.Drawing.Color.Transparent
		Me._optPriceType_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPriceType_4.Enabled = False
		Me._optPriceType_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optPriceType_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPriceType.SetIndex(Me._optPriceType_4, CType(4, Short))
		Me._optPriceType_4.Location = New System.Drawing.Point(8, 103)
		Me._optPriceType_4.Name = "_optPriceType_4"
		Me._optPriceType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optPriceType_4.Size = New System.Drawing.Size(61, 18)
		Me._optPriceType_4.TabIndex = 20
		Me._optPriceType_4.TabStop = True
		Me._optPriceType_4.Text = "Egen"
		Me._optPriceType_4.UseVisualStyleBackColor = False
		'
		'_optPriceType_3
		'
		Me._optPriceType_3.BackColor = System.Drawing.Color.Transparent
		Me._optPriceType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPriceType_3.Enabled = False
		Me._optPriceType_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optPriceType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPriceType.SetIndex(Me._optPriceType_3, CType(3, Short))
		Me._optPriceType_3.Location = New System.Drawing.Point(8, 87)
		Me._optPriceType_3.Name = "_optPriceType_3"
		Me._optPriceType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optPriceType_3.Size = New System.Drawing.Size(61, 18)
		Me._optPriceType_3.TabIndex = 19
		Me._optPriceType_3.TabStop = True
		Me._optPriceType_3.Text = "Lav"
		Me._optPriceType_3.UseVisualStyleBackColor = False
		'
		'_optPriceType_2
		'
		Me._optPriceType_2.BackColor = System.Drawing.Color.Transparent
		Me._optPriceType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPriceType_2.Enabled = False
		Me._optPriceType_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optPriceType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPriceType.SetIndex(Me._optPriceType_2, CType(2, Short))
		Me._optPriceType_2.Location = New System.Drawing.Point(8, 71)
		Me._optPriceType_2.Name = "_optPriceType_2"
		Me._optPriceType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optPriceType_2.Size = New System.Drawing.Size(61, 18)
		Me._optPriceType_2.TabIndex = 18
		Me._optPriceType_2.TabStop = True
		Me._optPriceType_2.Text = "Middels"
		Me._optPriceType_2.UseVisualStyleBackColor = False
		'
		'_optPriceType_1
		'
		Me._optPriceType_1.BackColor = System.Drawing.Color.Transparent
		Me._optPriceType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPriceType_1.Enabled = False
		Me._optPriceType_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optPriceType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPriceType.SetIndex(Me._optPriceType_1, CType(1, Short))
		Me._optPriceType_1.Location = New System.Drawing.Point(8, 55)
		Me._optPriceType_1.Name = "_optPriceType_1"
		Me._optPriceType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optPriceType_1.Size = New System.Drawing.Size(61, 18)
		Me._optPriceType_1.TabIndex = 17
		Me._optPriceType_1.TabStop = True
		Me._optPriceType_1.Text = "Høy"
		Me._optPriceType_1.UseVisualStyleBackColor = False
		'
		'txtMin
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtMin, True)
		Me.txtMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtMin.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtMin, OPUS.UI.General.FieldType.NumberField)
		Me.txtMin.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.IntegralHeight = False
		Me.txtMin.Location = New System.Drawing.Point(144, 28)
		Me.ErrorProvider.SetMaxSize(Me.txtMin, 0)
		Me.ErrorProvider.SetMinSize(Me.txtMin, 0)
		Me.txtMin.Name = "txtMin"
		Me.txtMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMin.Size = New System.Drawing.Size(57, 22)
		Me.txtMin.TabIndex = 26
		Me.txtMin.Visible = False
		'
		'_lbl_2
		'
		Me._lbl_2.AutoSize = True
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
		Me._lbl_2.Location = New System.Drawing.Point(147, 164)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(46, 14)
		Me._lbl_2.TabIndex = 53
		Me._lbl_2.Text = "Honorar"
		Me._lbl_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblPriceType_0
		'
		Me._lblPriceType_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblPriceType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPriceType_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPriceType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPriceType.SetIndex(Me._lblPriceType_0, CType(0, Short))
		Me._lblPriceType_0.Location = New System.Drawing.Point(76, 32)
		Me._lblPriceType_0.Name = "_lblPriceType_0"
		Me._lblPriceType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPriceType_0.Size = New System.Drawing.Size(53, 15)
		Me._lblPriceType_0.TabIndex = 21
		Me._lblPriceType_0.Text = "0"
		Me._lblPriceType_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPriceType_0.Visible = False
		'
		'lblDKdanmark
		'
		Me.lblDKdanmark.AutoSize = True
		Me.lblDKdanmark.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDKdanmark.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDKdanmark.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDKdanmark.Location = New System.Drawing.Point(10, 128)
		Me.lblDKdanmark.Name = "lblDKdanmark"
		Me.lblDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDKdanmark.Size = New System.Drawing.Size(45, 14)
		Me.lblDKdanmark.TabIndex = 50
		Me.lblDKdanmark.Text = "Ref.hon"
		'
		'lblDKSFU
		'
		Me.lblDKSFU.AutoSize = True
		Me.lblDKSFU.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDKSFU.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDKSFU.Location = New System.Drawing.Point(77, 128)
		Me.lblDKSFU.Name = "lblDKSFU"
		Me.lblDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDKSFU.Size = New System.Drawing.Size(53, 14)
		Me.lblDKSFU.TabIndex = 49
		Me.lblDKSFU.Text = "Ref.andel"
		'
		'lblPat
		'
		Me.lblPat.AutoSize = True
		Me.lblPat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPat.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPat.Location = New System.Drawing.Point(145, 128)
		Me.lblPat.Name = "lblPat"
		Me.lblPat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPat.Size = New System.Drawing.Size(54, 14)
		Me.lblPat.TabIndex = 48
		Me.lblPat.Text = "Pas.andel"
		'
		'_lblPriceType_4
		'
		Me._lblPriceType_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblPriceType_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPriceType_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPriceType_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPriceType.SetIndex(Me._lblPriceType_4, CType(4, Short))
		Me._lblPriceType_4.Location = New System.Drawing.Point(76, 104)
		Me._lblPriceType_4.Name = "_lblPriceType_4"
		Me._lblPriceType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPriceType_4.Size = New System.Drawing.Size(53, 15)
		Me._lblPriceType_4.TabIndex = 25
		Me._lblPriceType_4.Text = "0"
		Me._lblPriceType_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPriceType_4.Visible = False
		'
		'_lblPriceType_3
		'
		Me._lblPriceType_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblPriceType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPriceType_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPriceType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPriceType.SetIndex(Me._lblPriceType_3, CType(3, Short))
		Me._lblPriceType_3.Location = New System.Drawing.Point(76, 88)
		Me._lblPriceType_3.Name = "_lblPriceType_3"
		Me._lblPriceType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPriceType_3.Size = New System.Drawing.Size(53, 15)
		Me._lblPriceType_3.TabIndex = 24
		Me._lblPriceType_3.Text = "0"
		Me._lblPriceType_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPriceType_3.Visible = False
		'
		'_lblPriceType_2
		'
		Me._lblPriceType_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblPriceType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPriceType_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPriceType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPriceType.SetIndex(Me._lblPriceType_2, CType(2, Short))
		Me._lblPriceType_2.Location = New System.Drawing.Point(76, 72)
		Me._lblPriceType_2.Name = "_lblPriceType_2"
		Me._lblPriceType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPriceType_2.Size = New System.Drawing.Size(53, 15)
		Me._lblPriceType_2.TabIndex = 23
		Me._lblPriceType_2.Text = "0"
		Me._lblPriceType_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPriceType_2.Visible = False
		'
		'_lblPriceType_1
		'
		Me._lblPriceType_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblPriceType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPriceType_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPriceType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPriceType.SetIndex(Me._lblPriceType_1, CType(1, Short))
		Me._lblPriceType_1.Location = New System.Drawing.Point(76, 56)
		Me._lblPriceType_1.Name = "_lblPriceType_1"
		Me._lblPriceType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPriceType_1.Size = New System.Drawing.Size(53, 15)
		Me._lblPriceType_1.TabIndex = 22
		Me._lblPriceType_1.Text = "0"
		Me._lblPriceType_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPriceType_1.Visible = False
		'
		'lTimetakst
		'
		Me.lTimetakst.AutoSize = True
		Me.lTimetakst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lTimetakst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lTimetakst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lTimetakst.Location = New System.Drawing.Point(76, 20)
		Me.lTimetakst.Name = "lTimetakst"
		Me.lTimetakst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lTimetakst.Size = New System.Drawing.Size(52, 14)
		Me.lTimetakst.TabIndex = 46
		Me.lTimetakst.Text = "Timetakst"
		Me.lTimetakst.Visible = False
		'
		'lMin
		'
		Me.lMin.AutoSize = True
		Me.lMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lMin.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lMin.Location = New System.Drawing.Point(144, 16)
		Me.lMin.Name = "lMin"
		Me.lMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lMin.Size = New System.Drawing.Size(45, 14)
		Me.lMin.TabIndex = 45
		Me.lMin.Text = "Minutter"
		Me.lMin.Visible = False
		'
		'lblAntall
		'
		Me.lblAntall.AutoSize = True
		Me.lblAntall.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAntall.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAntall.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAntall.Location = New System.Drawing.Point(144, 88)
		Me.lblAntall.Name = "lblAntall"
		Me.lblAntall.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAntall.Size = New System.Drawing.Size(34, 14)
		Me.lblAntall.TabIndex = 51
		Me.lblAntall.Text = "Antall"
		Me.lblAntall.Visible = False
		'
		'lblTandTeknik
		'
		Me.lblTandTeknik.AutoSize = True
		Me.lblTandTeknik.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTandTeknik.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTandTeknik.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTandTeknik.Location = New System.Drawing.Point(144, 52)
		Me.lblTandTeknik.Name = "lblTandTeknik"
		Me.lblTandTeknik.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTandTeknik.Size = New System.Drawing.Size(54, 14)
		Me.lblTandTeknik.TabIndex = 47
		Me.lblTandTeknik.Text = "Tanntekn."
		Me.lblTandTeknik.Visible = False
		'
		'_optPriceType_0
		'
		Me._optPriceType_0.BackColor = System.Drawing.Color.Transparent
		Me._optPriceType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPriceType_0.Enabled = False
		Me._optPriceType_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optPriceType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPriceType.SetIndex(Me._optPriceType_0, CType(0, Short))
		Me._optPriceType_0.Location = New System.Drawing.Point(8, 31)
		Me._optPriceType_0.Name = "_optPriceType_0"
		Me._optPriceType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optPriceType_0.Size = New System.Drawing.Size(72, 18)
		Me._optPriceType_0.TabIndex = 16
		Me._optPriceType_0.TabStop = True
		Me._optPriceType_0.Text = "Tidsdeb."
		Me._optPriceType_0.UseVisualStyleBackColor = False
		'
		'fraNoTrygdRef
		'
		Me.fraNoTrygdRef.Controls.Add(Me.cboTid)
		Me.fraNoTrygdRef.Controls.Add(Me.cboTimeTillegg)
		Me.fraNoTrygdRef.Controls.Add(Me.lblHon)
		Me.fraNoTrygdRef.Controls.Add(Me.lblRef)
		Me.fraNoTrygdRef.Controls.Add(Me.lblEgen)
		Me.fraNoTrygdRef.Controls.Add(Me.chkFrikort)
		Me.fraNoTrygdRef.Controls.Add(Me.cboRef)
		Me.fraNoTrygdRef.Controls.Add(Me.chkDirekte)
		Me.fraNoTrygdRef.Controls.Add(Me.chkTilleggSpesialist)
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
		Me.fraNoTrygdRef.Controls.Add(Me.lblRefTakstTekst)
		Me.fraNoTrygdRef.Controls.Add(Me.Line2)
		Me.fraNoTrygdRef.Controls.Add(Me.Line1)
		Me.fraNoTrygdRef.Controls.Add(Me.lblRefTekst)
		Me.fraNoTrygdRef.Controls.Add(Me.lblTakstNr)
		Me.fraNoTrygdRef.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraNoTrygdRef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraNoTrygdRef.Location = New System.Drawing.Point(8, 101)
		Me.fraNoTrygdRef.Name = "fraNoTrygdRef"
		Me.fraNoTrygdRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraNoTrygdRef.Size = New System.Drawing.Size(169, 261)
		Me.fraNoTrygdRef.TabIndex = 36
		Me.fraNoTrygdRef.TabStop = False
		Me.fraNoTrygdRef.Text = "Stønad/bidrag Trygdekassen"
		'
		'cboTid
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboTid, True)
		Me.cboTid.BackColor = System.Drawing.SystemColors.Window
		Me.cboTid.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboTid, OPUS.UI.General.FieldType.NumberField)
		Me.cboTid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTid.IntegralHeight = False
		Me.cboTid.Location = New System.Drawing.Point(68, 108)
		Me.ErrorProvider.SetMaxSize(Me.cboTid, 0)
		Me.ErrorProvider.SetMinSize(Me.cboTid, 0)
		Me.cboTid.Name = "cboTid"
		Me.cboTid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTid.Size = New System.Drawing.Size(93, 22)
		Me.cboTid.TabIndex = 50
		Me.cboTid.Visible = False
		'
		'cboTimeTillegg
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboTimeTillegg, True)
		Me.cboTimeTillegg.BackColor = System.Drawing.SystemColors.Window
		Me.cboTimeTillegg.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTimeTillegg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboTimeTillegg, OPUS.UI.General.FieldType.NumberField)
		Me.cboTimeTillegg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTimeTillegg.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTimeTillegg.IntegralHeight = False
		Me.cboTimeTillegg.Location = New System.Drawing.Point(24, 232)
		Me.ErrorProvider.SetMaxSize(Me.cboTimeTillegg, 0)
		Me.ErrorProvider.SetMinSize(Me.cboTimeTillegg, 0)
		Me.cboTimeTillegg.Name = "cboTimeTillegg"
		Me.cboTimeTillegg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTimeTillegg.Size = New System.Drawing.Size(137, 22)
		Me.cboTimeTillegg.TabIndex = 15
		Me.cboTimeTillegg.Visible = False
		'
		'lblHon
		'
		Me.lblHon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblHon.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHon.Location = New System.Drawing.Point(8, 182)
		Me.lblHon.Name = "lblHon"
		Me.lblHon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHon.Size = New System.Drawing.Size(47, 15)
		Me.lblHon.TabIndex = 10
		Me.lblHon.Text = "0"
		Me.lblHon.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblRef
		'
		Me.lblRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRef.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRef.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRef.Location = New System.Drawing.Point(60, 182)
		Me.lblRef.Name = "lblRef"
		Me.lblRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRef.Size = New System.Drawing.Size(47, 15)
		Me.lblRef.TabIndex = 11
		Me.lblRef.Text = "0"
		Me.lblRef.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblEgen
		'
		Me.lblEgen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblEgen.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEgen.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEgen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEgen.Location = New System.Drawing.Point(112, 182)
		Me.lblEgen.Name = "lblEgen"
		Me.lblEgen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEgen.Size = New System.Drawing.Size(47, 15)
		Me.lblEgen.TabIndex = 12
		Me.lblEgen.Text = "0"
		Me.lblEgen.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkFrikort
		'
		Me.chkFrikort.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFrikort.DockingControl = Nothing
		Me.chkFrikort.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFrikort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort.Location = New System.Drawing.Point(24, 150)
		Me.chkFrikort.Name = "chkFrikort"
		Me.chkFrikort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFrikort.Size = New System.Drawing.Size(137, 17)
		Me.chkFrikort.TabIndex = 9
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
		Me.ErrorProvider.SetFieldType(Me.cboRef, OPUS.UI.General.FieldType.NumberField)
		Me.cboRef.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboRef.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRef.IntegralHeight = False
		Me.cboRef.Location = New System.Drawing.Point(68, 108)
		Me.ErrorProvider.SetMaxSize(Me.cboRef, 0)
		Me.ErrorProvider.SetMinSize(Me.cboRef, 0)
		Me.cboRef.Name = "cboRef"
		Me.cboRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboRef.Size = New System.Drawing.Size(93, 22)
		Me.cboRef.TabIndex = 7
		Me.cboRef.Visible = False
		'
		'chkDirekte
		'
		Me.chkDirekte.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDirekte.DockingControl = Nothing
		Me.chkDirekte.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDirekte.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDirekte.Location = New System.Drawing.Point(24, 132)
		Me.chkDirekte.Name = "chkDirekte"
		Me.chkDirekte.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDirekte.Size = New System.Drawing.Size(137, 17)
		Me.chkDirekte.TabIndex = 8
		Me.chkDirekte.Text = "Direkte oppgjør"
		Me.chkDirekte.UseVisualStyleBackColor = False
		'
		'chkTilleggSpesialist
		'
		Me.chkTilleggSpesialist.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTilleggSpesialist.DockingControl = Nothing
		Me.chkTilleggSpesialist.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTilleggSpesialist.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTilleggSpesialist.Location = New System.Drawing.Point(24, 216)
		Me.chkTilleggSpesialist.Name = "chkTilleggSpesialist"
		Me.chkTilleggSpesialist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTilleggSpesialist.Size = New System.Drawing.Size(137, 17)
		Me.chkTilleggSpesialist.TabIndex = 14
		Me.chkTilleggSpesialist.Text = "Tillegg for spesialist"
		Me.chkTilleggSpesialist.UseVisualStyleBackColor = False
		Me.chkTilleggSpesialist.Visible = False
		'
		'cmdFinnRefTakst
		'
		Me.cmdFinnRefTakst.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFinnRefTakst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFinnRefTakst.DockingControl = Nothing
		Me.cmdFinnRefTakst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFinnRefTakst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFinnRefTakst.Location = New System.Drawing.Point(141, 37)
		Me.cmdFinnRefTakst.Name = "cmdFinnRefTakst"
		Me.cmdFinnRefTakst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFinnRefTakst.Size = New System.Drawing.Size(22, 22)
		Me.cmdFinnRefTakst.TabIndex = 5
		Me.cmdFinnRefTakst.Text = "..."
		Me.cmdFinnRefTakst.UseVisualStyleBackColor = False
		'
		'chkNoArbTid
		'
		Me.chkNoArbTid.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNoArbTid.DockingControl = Nothing
		Me.chkNoArbTid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoArbTid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNoArbTid.Location = New System.Drawing.Point(24, 199)
		Me.chkNoArbTid.Name = "chkNoArbTid"
		Me.chkNoArbTid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNoArbTid.Size = New System.Drawing.Size(137, 17)
		Me.chkNoArbTid.TabIndex = 13
		Me.chkNoArbTid.Text = "Utenom ord. arb.tid "
		Me.chkNoArbTid.UseVisualStyleBackColor = False
		'
		'cboRefOrto
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboRefOrto, True)
		Me.cboRefOrto.BackColor = System.Drawing.SystemColors.Window
		Me.cboRefOrto.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRefOrto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboRefOrto, OPUS.UI.General.FieldType.NumberField)
		Me.cboRefOrto.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboRefOrto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRefOrto.IntegralHeight = False
		Me.cboRefOrto.Location = New System.Drawing.Point(68, 108)
		Me.ErrorProvider.SetMaxSize(Me.cboRefOrto, 0)
		Me.ErrorProvider.SetMinSize(Me.cboRefOrto, 0)
		Me.cboRefOrto.Name = "cboRefOrto"
		Me.cboRefOrto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboRefOrto.Size = New System.Drawing.Size(93, 22)
		Me.cboRefOrto.TabIndex = 37
		Me.cboRefOrto.Visible = False
		'
		'cboDekning
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboDekning, True)
		Me.cboDekning.BackColor = System.Drawing.SystemColors.Window
		Me.cboDekning.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDekning.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboDekning, OPUS.UI.General.FieldType.NumberField)
		Me.cboDekning.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDekning.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDekning.IntegralHeight = False
		Me.cboDekning.Location = New System.Drawing.Point(8, 15)
		Me.ErrorProvider.SetMaxSize(Me.cboDekning, 0)
		Me.ErrorProvider.SetMinSize(Me.cboDekning, 0)
		Me.cboDekning.Name = "cboDekning"
		Me.cboDekning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDekning.Size = New System.Drawing.Size(153, 22)
		Me.cboDekning.TabIndex = 3
		'
		'Line12
		'
		Me.Line12.Location = New System.Drawing.Point(12, 156)
		Me.Line12.Name = "Line12"
		Me.Line12.Size = New System.Drawing.Size(8, 1)
		Me.Line12.TabIndex = 38
		Me.Line12.Visible = False
		'
		'Line11
		'
		Me.Line11.Location = New System.Drawing.Point(12, 138)
		Me.Line11.Name = "Line11"
		Me.Line11.Size = New System.Drawing.Size(1, 18)
		Me.Line11.TabIndex = 39
		Me.Line11.Visible = False
		'
		'Line10
		'
		Me.Line10.Location = New System.Drawing.Point(12, 68)
		Me.Line10.Name = "Line10"
		Me.Line10.Size = New System.Drawing.Size(8, 1)
		Me.Line10.TabIndex = 40
		Me.Line10.Visible = False
		'
		'Line8
		'
		Me.Line8.Location = New System.Drawing.Point(12, 138)
		Me.Line8.Name = "Line8"
		Me.Line8.Size = New System.Drawing.Size(8, 1)
		Me.Line8.TabIndex = 41
		Me.Line8.Visible = False
		'
		'Line9
		'
		Me.Line9.Location = New System.Drawing.Point(12, 206)
		Me.Line9.Name = "Line9"
		Me.Line9.Size = New System.Drawing.Size(1, 38)
		Me.Line9.TabIndex = 42
		Me.Line9.Visible = False
		'
		'lblRefusjon
		'
		Me.lblRefusjon.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefusjon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRefusjon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRefusjon.Location = New System.Drawing.Point(20, 108)
		Me.lblRefusjon.Name = "lblRefusjon"
		Me.lblRefusjon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefusjon.Size = New System.Drawing.Size(50, 20)
		Me.lblRefusjon.TabIndex = 42
		Me.lblRefusjon.Text = "Refusjon"
		Me.lblRefusjon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblRefusjon.Visible = False
		'
		'Line7
		'
		Me.Line7.Location = New System.Drawing.Point(12, 119)
		Me.Line7.Name = "Line7"
		Me.Line7.Size = New System.Drawing.Size(8, 1)
		Me.Line7.TabIndex = 43
		Me.Line7.Visible = False
		'
		'Line6
		'
		Me.Line6.Location = New System.Drawing.Point(12, 205)
		Me.Line6.Name = "Line6"
		Me.Line6.Size = New System.Drawing.Size(8, 1)
		Me.Line6.TabIndex = 44
		'
		'Line5
		'
		Me.Line5.Location = New System.Drawing.Point(12, 244)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(8, 1)
		Me.Line5.TabIndex = 45
		Me.Line5.Visible = False
		'
		'Line4
		'
		Me.Line4.Location = New System.Drawing.Point(12, 220)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(8, 1)
		Me.Line4.TabIndex = 46
		Me.Line4.Visible = False
		'
		'Line3
		'
		Me.Line3.Location = New System.Drawing.Point(12, 200)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(1, 6)
		Me.Line3.TabIndex = 47
		'
		'lblHonTekst
		'
		Me.lblHonTekst.AutoSize = True
		Me.lblHonTekst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHonTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHonTekst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHonTekst.Location = New System.Drawing.Point(9, 168)
		Me.lblHonTekst.Name = "lblHonTekst"
		Me.lblHonTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHonTekst.Size = New System.Drawing.Size(46, 14)
		Me.lblHonTekst.TabIndex = 41
		Me.lblHonTekst.Text = "Honorar"
		'
		'lblEgenTekst
		'
		Me.lblEgenTekst.AutoSize = True
		Me.lblEgenTekst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEgenTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEgenTekst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEgenTekst.Location = New System.Drawing.Point(112, 168)
		Me.lblEgenTekst.Name = "lblEgenTekst"
		Me.lblEgenTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEgenTekst.Size = New System.Drawing.Size(52, 14)
		Me.lblEgenTekst.TabIndex = 40
		Me.lblEgenTekst.Text = "Egenand."
		'
		'lblRefTakstVerdi
		'
		Me.lblRefTakstVerdi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRefTakstVerdi.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefTakstVerdi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRefTakstVerdi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRefTakstVerdi.Location = New System.Drawing.Point(68, 38)
		Me.lblRefTakstVerdi.Name = "lblRefTakstVerdi"
		Me.lblRefTakstVerdi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefTakstVerdi.Size = New System.Drawing.Size(74, 20)
		Me.lblRefTakstVerdi.TabIndex = 4
		Me.lblRefTakstVerdi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblRefTakstTekst
		'
		Me.lblRefTakstTekst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRefTakstTekst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefTakstTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRefTakstTekst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRefTakstTekst.Location = New System.Drawing.Point(22, 61)
		Me.lblRefTakstTekst.Name = "lblRefTakstTekst"
		Me.lblRefTakstTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefTakstTekst.Size = New System.Drawing.Size(139, 45)
		Me.lblRefTakstTekst.TabIndex = 6
		'
		'Line2
		'
		Me.Line2.Location = New System.Drawing.Point(12, 40)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(1, 98)
		Me.Line2.TabIndex = 48
		'
		'Line1
		'
		Me.Line1.Location = New System.Drawing.Point(12, 51)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(8, 1)
		Me.Line1.TabIndex = 49
		'
		'lblRefTekst
		'
		Me.lblRefTekst.AutoSize = True
		Me.lblRefTekst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRefTekst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRefTekst.Location = New System.Drawing.Point(60, 168)
		Me.lblRefTekst.Name = "lblRefTekst"
		Me.lblRefTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefTekst.Size = New System.Drawing.Size(50, 14)
		Me.lblRefTekst.TabIndex = 39
		Me.lblRefTekst.Text = "Refusjon"
		'
		'lblTakstNr
		'
		Me.lblTakstNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTakstNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTakstNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTakstNr.Location = New System.Drawing.Point(18, 38)
		Me.lblTakstNr.Name = "lblTakstNr"
		Me.lblTakstNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTakstNr.Size = New System.Drawing.Size(52, 20)
		Me.lblTakstNr.TabIndex = 38
		Me.lblTakstNr.Text = "Off. takst"
		Me.lblTakstNr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'OKPB
		'
		Me.OKPB.BackColor = System.Drawing.Color.Transparent
		Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKPB.DockingControl = Nothing
		Me.OKPB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKPB.Location = New System.Drawing.Point(234, 334)
		Me.OKPB.Name = "OKPB"
		Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKPB.Size = New System.Drawing.Size(75, 23)
		Me.OKPB.TabIndex = 34
		Me.OKPB.Text = "&OK"
		Me.OKPB.UseVisualStyleBackColor = False
		'
		'AvbrytPB
		'
		Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
		Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.AvbrytPB.DockingControl = Nothing
		Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AvbrytPB.Location = New System.Drawing.Point(315, 334)
		Me.AvbrytPB.Name = "AvbrytPB"
		Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
		Me.AvbrytPB.TabIndex = 35
		Me.AvbrytPB.Text = "&Avbryt"
		Me.AvbrytPB.UseVisualStyleBackColor = False
		'
		'dtpBehDato
		'
		Me.dtpBehDato.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.dtpBehDato.Location = New System.Drawing.Point(230, 75)
		Me.dtpBehDato.MaxDate = System.Windows.Forms.DateTimePicker.MaximumDateTime
		Me.dtpBehDato.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
		Me.dtpBehDato.Name = "dtpBehDato"
		Me.dtpBehDato.Size = New System.Drawing.Size(84, 20)
		Me.dtpBehDato.TabIndex = 174
		Me.dtpBehDato.Value = New Date(2005, 4, 6, 0, 0, 0, 0)
		'
		'cboBehTime
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboBehTime, True)
		Me.cboBehTime.BackColor = System.Drawing.SystemColors.Window
		Me.cboBehTime.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me.cboBehTime, OPUS.UI.General.FieldType.NumberField)
		Me.cboBehTime.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboBehTime.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBehTime.Location = New System.Drawing.Point(315, 75)
		Me.ErrorProvider.SetMaxSize(Me.cboBehTime, 0)
		Me.ErrorProvider.SetMinSize(Me.cboBehTime, 0)
		Me.cboBehTime.Name = "cboBehTime"
		Me.cboBehTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBehTime.Size = New System.Drawing.Size(56, 22)
		Me.cboBehTime.TabIndex = 173
		Me.cboBehTime.Text = "00:00"
		'
		'cmdFinnBehTid
		'
		Me.cmdFinnBehTid.BackColor = System.Drawing.Color.Transparent
		Me.cmdFinnBehTid.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFinnBehTid.DockingControl = Nothing
		Me.cmdFinnBehTid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFinnBehTid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFinnBehTid.Location = New System.Drawing.Point(370, 74)
		Me.cmdFinnBehTid.Name = "cmdFinnBehTid"
		Me.cmdFinnBehTid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFinnBehTid.Size = New System.Drawing.Size(23, 23)
		Me.cmdFinnBehTid.TabIndex = 172
		Me.cmdFinnBehTid.Text = "..."
		Me.cmdFinnBehTid.UseVisualStyleBackColor = False
		'
		'cboNoTrygdetakst
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboNoTrygdetakst, True)
		Me.cboNoTrygdetakst.BackColor = System.Drawing.SystemColors.Window
		Me.cboNoTrygdetakst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboNoTrygdetakst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboNoTrygdetakst, OPUS.UI.General.FieldType.NumberField)
		Me.cboNoTrygdetakst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboNoTrygdetakst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboNoTrygdetakst.IntegralHeight = False
		Me.cboNoTrygdetakst.Location = New System.Drawing.Point(8, 73)
		Me.ErrorProvider.SetMaxSize(Me.cboNoTrygdetakst, 0)
		Me.ErrorProvider.SetMinSize(Me.cboNoTrygdetakst, 0)
		Me.cboNoTrygdetakst.Name = "cboNoTrygdetakst"
		Me.cboNoTrygdetakst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboNoTrygdetakst.Size = New System.Drawing.Size(169, 22)
		Me.cboNoTrygdetakst.Sorted = True
		Me.cboNoTrygdetakst.TabIndex = 175
		'
		'frmNoEndreRefusjon
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.AvbrytPB
		Me.ClientSize = New System.Drawing.Size(402, 363)
		Me.Controls.Add(Me.cboNoTrygdetakst)
		Me.Controls.Add(Me.dtpBehDato)
		Me.Controls.Add(Me.cboBehTime)
		Me.Controls.Add(Me.cmdFinnBehTid)
		Me.Controls.Add(Me.fraJr)
		Me.Controls.Add(Me.fraHon)
		Me.Controls.Add(Me.fraNoTrygdRef)
		Me.Controls.Add(Me.OKPB)
		Me.Controls.Add(Me.AvbrytPB)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmNoEndreRefusjon"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Endre refusjonstype"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraJr.ResumeLayout(False)
		Me.fraHon.ResumeLayout(False)
		Me.fraHon.PerformLayout()
		Me.fraNoTrygdRef.ResumeLayout(False)
		Me.fraNoTrygdRef.PerformLayout()
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblPriceType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optPriceType, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
