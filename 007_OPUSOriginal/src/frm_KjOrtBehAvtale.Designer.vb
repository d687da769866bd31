Partial Class frm_KjOrtBehAvtale
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_KjOrtBehAvtale))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdKunAvtale = New OPUS.UI.General.OpusButton
        Me.cmdTilsagn = New OPUS.UI.General.OpusButton
        Me.chkFaktura = New OPUS.UI.General.OpusCheckBox
        Me.chkBetplan = New OPUS.UI.General.OpusCheckBox
        Me.chkTermin1 = New OPUS.UI.General.OpusCheckBox
        Me.chkSSN = New OPUS.UI.General.OpusCheckBox
        Me.fraTilsagn = New OPUS.UI.General.OpusGroupBox
        Me.cboTilleggDato = New OPUS.UI.General.OpusDateTimePicker
        Me.cboTilsagnDato = New OPUS.UI.General.OpusDateTimePicker
        Me.tStonadTidligere = New OPUS.UI.General.OpusTextBox
        Me.chkTillegg = New OPUS.UI.General.OpusCheckBox
        Me.tTilleggBelop = New OPUS.UI.General.OpusTextBox
        Me.chkTilsagn = New OPUS.UI.General.OpusCheckBox
        Me.tTilsagnBelop = New OPUS.UI.General.OpusTextBox
        Me.Line2 = New OPUS.UI.General.OpusLabel
        Me.Label22 = New OPUS.UI.General.OpusLabel
        Me.Label21 = New OPUS.UI.General.OpusLabel
        Me.Label20 = New OPUS.UI.General.OpusLabel
        Me.Label19 = New OPUS.UI.General.OpusLabel
        Me.Label8 = New OPUS.UI.General.OpusLabel
        Me.fraAvtale = New OPUS.UI.General.OpusGroupBox
        Me.tRegnHon = New OPUS.UI.General.OpusTextBox
        Me.cmdHentTekst = New OPUS.UI.General.OpusButton
        Me.Diagnose = New OPUS.UI.General.OpusTextBox
        Me.BehPlan = New OPUS.UI.General.OpusTextBox
        Me.BehTid = New OPUS.UI.General.OpusTextBox
        Me._optBeløp_0 = New OPUS.UI.General.OpusRadioButton
        Me._optBeløp_1 = New OPUS.UI.General.OpusRadioButton
        Me.cmdPrintTexts = New OPUS.UI.General.OpusButton
        Me.Label15 = New OPUS.UI.General.OpusLabel
        Me.TRegning = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.Label5 = New OPUS.UI.General.OpusLabel
        Me.Label6 = New OPUS.UI.General.OpusLabel
        Me.Label7 = New OPUS.UI.General.OpusLabel
        Me.Honorar = New OPUS.UI.General.OpusLabel
        Me.tHonorar = New OPUS.UI.General.OpusLabel
        Me.tProsent = New OPUS.UI.General.OpusLabel
        Me.tAvtBel = New OPUS.UI.General.OpusLabel
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.fraPlan = New OPUS.UI.General.OpusGroupBox
        Me.dgvTermins = New OPUS.UI.General.OpusDataGridView
        Me.MndForfDatoT = New OPUS.UI.General.OpusTextBox
        Me.AvdrHyppighetT = New OPUS.UI.General.OpusTextBox
        Me.AntAvdragT = New OPUS.UI.General.OpusTextBox
        Me.TermingebyrT = New OPUS.UI.General.OpusTextBox
        Me.RentesatsT = New OPUS.UI.General.OpusTextBox
        Me.Termin1 = New OPUS.UI.General.OpusTextBox
        Me.TerminA = New OPUS.UI.General.OpusTextBox
        Me.tRegnDato = New OPUS.UI.General.OpusDateTimePicker
        Me.cboFDato = New OPUS.UI.General.OpusDateTimePicker
        Me.Label18 = New OPUS.UI.General.OpusLabel
        Me.Label9 = New OPUS.UI.General.OpusLabel
        Me.Label10 = New OPUS.UI.General.OpusLabel
        Me.Label11 = New OPUS.UI.General.OpusLabel
        Me.Label12 = New OPUS.UI.General.OpusLabel
        Me.Label13 = New OPUS.UI.General.OpusLabel
        Me.Label14 = New OPUS.UI.General.OpusLabel
        Me.Label16 = New OPUS.UI.General.OpusLabel
        Me.Label17 = New OPUS.UI.General.OpusLabel
        Me.cmdSave = New OPUS.UI.General.OpusButton
        Me.PrintID = New OPUS.UI.General.OpusTextBox
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.PasnrL = New OPUS.UI.General.OpusLabel
        Me.PasnavnL = New OPUS.UI.General.OpusLabel
        Me.optBeløp = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTilsagn.SuspendLayout()
        Me.fraAvtale.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPlan.SuspendLayout()
        CType(Me.dgvTermins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optBeløp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdKunAvtale
        '
        Me.cmdKunAvtale.BackColor = System.Drawing.Color.Transparent
        Me.cmdKunAvtale.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKunAvtale.DockingControl = Nothing
        Me.cmdKunAvtale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKunAvtale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKunAvtale.Location = New System.Drawing.Point(4, 521)
        Me.cmdKunAvtale.Name = "cmdKunAvtale"
        Me.cmdKunAvtale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKunAvtale.Size = New System.Drawing.Size(145, 23)
        Me.cmdKunAvtale.TabIndex = 4
        Me.cmdKunAvtale.Text = "Fullfør uten terminfakturaer"
        Me.cmdKunAvtale.UseVisualStyleBackColor = False
        Me.cmdKunAvtale.Visible = False
        '
        'cmdTilsagn
        '
        Me.cmdTilsagn.BackColor = System.Drawing.Color.Transparent
        Me.cmdTilsagn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTilsagn.DockingControl = Nothing
        Me.cmdTilsagn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTilsagn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTilsagn.Location = New System.Drawing.Point(292, 521)
        Me.cmdTilsagn.Name = "cmdTilsagn"
        Me.cmdTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTilsagn.Size = New System.Drawing.Size(97, 23)
        Me.cmdTilsagn.TabIndex = 6
        Me.cmdTilsagn.Text = "Lagre"
        Me.cmdTilsagn.UseVisualStyleBackColor = False
        Me.cmdTilsagn.Visible = False
        '
        'chkFaktura
        '
        Me.chkFaktura.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaktura.DockingControl = Nothing
        Me.chkFaktura.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFaktura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaktura.Location = New System.Drawing.Point(414, 471)
        Me.chkFaktura.Name = "chkFaktura"
        Me.chkFaktura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaktura.Size = New System.Drawing.Size(177, 17)
        Me.chkFaktura.TabIndex = 1
        Me.chkFaktura.Text = "Skriv fakturablankett(er) nå"
        Me.chkFaktura.UseVisualStyleBackColor = False
        '
        'chkBetplan
        '
        Me.chkBetplan.Checked = True
        Me.chkBetplan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBetplan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBetplan.DockingControl = Nothing
        Me.chkBetplan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBetplan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBetplan.Location = New System.Drawing.Point(414, 456)
        Me.chkBetplan.Name = "chkBetplan"
        Me.chkBetplan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBetplan.Size = New System.Drawing.Size(177, 17)
        Me.chkBetplan.TabIndex = 0
        Me.chkBetplan.Text = "Skriv betalingsplan"
        Me.chkBetplan.UseVisualStyleBackColor = False
        '
        'chkTermin1
        '
        Me.chkTermin1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTermin1.DockingControl = Nothing
        Me.chkTermin1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTermin1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTermin1.Location = New System.Drawing.Point(414, 486)
        Me.chkTermin1.Name = "chkTermin1"
        Me.chkTermin1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTermin1.Size = New System.Drawing.Size(177, 17)
        Me.chkTermin1.TabIndex = 2
        Me.chkTermin1.Text = "Skriv KUN faktura for 1. termin"
        Me.chkTermin1.UseVisualStyleBackColor = False
        '
        'chkSSN
        '
        Me.chkSSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSN.DockingControl = Nothing
        Me.chkSSN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSSN.Location = New System.Drawing.Point(414, 501)
        Me.chkSSN.Name = "chkSSN"
        Me.chkSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSN.Size = New System.Drawing.Size(177, 17)
        Me.chkSSN.TabIndex = 3
        Me.chkSSN.Text = "Pers.nr på faktura"
        Me.chkSSN.UseVisualStyleBackColor = False
        Me.chkSSN.Visible = False
        '
        'fraTilsagn
        '
        Me.fraTilsagn.Controls.Add(Me.cboTilleggDato)
        Me.fraTilsagn.Controls.Add(Me.cboTilsagnDato)
        Me.fraTilsagn.Controls.Add(Me.tStonadTidligere)
        Me.fraTilsagn.Controls.Add(Me.chkTillegg)
        Me.fraTilsagn.Controls.Add(Me.tTilleggBelop)
        Me.fraTilsagn.Controls.Add(Me.chkTilsagn)
        Me.fraTilsagn.Controls.Add(Me.tTilsagnBelop)
        Me.fraTilsagn.Controls.Add(Me.Line2)
        Me.fraTilsagn.Controls.Add(Me.Label22)
        Me.fraTilsagn.Controls.Add(Me.Label21)
        Me.fraTilsagn.Controls.Add(Me.Label20)
        Me.fraTilsagn.Controls.Add(Me.Label19)
        Me.fraTilsagn.Controls.Add(Me.Label8)
        Me.fraTilsagn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTilsagn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTilsagn.Location = New System.Drawing.Point(410, 281)
        Me.fraTilsagn.Name = "fraTilsagn"
        Me.fraTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTilsagn.Size = New System.Drawing.Size(195, 173)
        Me.fraTilsagn.TabIndex = 2
        Me.fraTilsagn.TabStop = False
        Me.fraTilsagn.Text = "Stønad § 5-6 kjeveortopedi"
        Me.fraTilsagn.Visible = False
        '
        'cboTilleggDato
        '
        Me.cboTilleggDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboTilleggDato.Location = New System.Drawing.Point(74, 96)
        Me.cboTilleggDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboTilleggDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboTilleggDato.Name = "cboTilleggDato"
        Me.cboTilleggDato.Size = New System.Drawing.Size(82, 20)
        Me.cboTilleggDato.TabIndex = 3
        Me.cboTilleggDato.Visible = False
        '
        'cboTilsagnDato
        '
        Me.cboTilsagnDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboTilsagnDato.Checked = False
        Me.cboTilsagnDato.Location = New System.Drawing.Point(74, 32)
        Me.cboTilsagnDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboTilsagnDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboTilsagnDato.Name = "cboTilsagnDato"
        Me.cboTilsagnDato.ShowCheckBox = True
        Me.cboTilsagnDato.Size = New System.Drawing.Size(95, 20)
        Me.cboTilsagnDato.TabIndex = 1
        '
        'tStonadTidligere
        '
        Me.tStonadTidligere.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tStonadTidligere, True)
        Me.tStonadTidligere.BackColor = System.Drawing.SystemColors.Window
        Me.tStonadTidligere.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tStonadTidligere, OPUS.UI.General.FieldType.Currency)
        Me.tStonadTidligere.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tStonadTidligere.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tStonadTidligere.Location = New System.Drawing.Point(130, 146)
        Me.tStonadTidligere.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tStonadTidligere, 0)
        Me.ErrorProvider.SetMinSize(Me.tStonadTidligere, 0)
        Me.tStonadTidligere.Name = "tStonadTidligere"
        Me.tStonadTidligere.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tStonadTidligere.Size = New System.Drawing.Size(47, 20)
        Me.tStonadTidligere.TabIndex = 2
        Me.tStonadTidligere.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTillegg
        '
        Me.chkTillegg.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTillegg.DockingControl = Nothing
        Me.chkTillegg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTillegg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTillegg.Location = New System.Drawing.Point(12, 80)
        Me.chkTillegg.Name = "chkTillegg"
        Me.chkTillegg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTillegg.Size = New System.Drawing.Size(117, 17)
        Me.chkTillegg.TabIndex = 48
        Me.chkTillegg.Text = "Tilleggssøknad"
        Me.chkTillegg.UseVisualStyleBackColor = False
        Me.chkTillegg.Visible = False
        '
        'tTilleggBelop
        '
        Me.tTilleggBelop.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tTilleggBelop, True)
        Me.tTilleggBelop.BackColor = System.Drawing.SystemColors.Window
        Me.tTilleggBelop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tTilleggBelop, OPUS.UI.General.FieldType.Currency)
        Me.tTilleggBelop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTilleggBelop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tTilleggBelop.Location = New System.Drawing.Point(74, 117)
        Me.tTilleggBelop.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tTilleggBelop, 0)
        Me.ErrorProvider.SetMinSize(Me.tTilleggBelop, 0)
        Me.tTilleggBelop.Name = "tTilleggBelop"
        Me.tTilleggBelop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tTilleggBelop.Size = New System.Drawing.Size(47, 20)
        Me.tTilleggBelop.TabIndex = 4
        Me.tTilleggBelop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tTilleggBelop.Visible = False
        '
        'chkTilsagn
        '
        Me.chkTilsagn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTilsagn.DockingControl = Nothing
        Me.chkTilsagn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTilsagn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTilsagn.Location = New System.Drawing.Point(12, 16)
        Me.chkTilsagn.Name = "chkTilsagn"
        Me.chkTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTilsagn.Size = New System.Drawing.Size(117, 17)
        Me.chkTilsagn.TabIndex = 0
        Me.chkTilsagn.Text = "Tilsagn foreligger"
        Me.chkTilsagn.UseVisualStyleBackColor = False
        '
        'tTilsagnBelop
        '
        Me.tTilsagnBelop.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tTilsagnBelop, True)
        Me.tTilsagnBelop.BackColor = System.Drawing.SystemColors.Window
        Me.tTilsagnBelop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tTilsagnBelop, OPUS.UI.General.FieldType.Currency)
        Me.tTilsagnBelop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTilsagnBelop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tTilsagnBelop.Location = New System.Drawing.Point(74, 53)
        Me.tTilsagnBelop.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tTilsagnBelop, 0)
        Me.ErrorProvider.SetMinSize(Me.tTilsagnBelop, 0)
        Me.tTilsagnBelop.Name = "tTilsagnBelop"
        Me.tTilsagnBelop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tTilsagnBelop.Size = New System.Drawing.Size(47, 20)
        Me.tTilsagnBelop.TabIndex = 2
        Me.tTilsagnBelop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tTilsagnBelop.Visible = False
        '
        'Line2
        '
        Me.Line2.BorderColor = System.Drawing.Color.Black
        Me.Line2.BorderWidth = 1
        Me.Line2.Location = New System.Drawing.Point(8, 140)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(180, 1)
        Me.Line2.TabIndex = 52
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BorderColor = System.Drawing.Color.Black
        Me.Label22.BorderWidth = 1
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(16, 149)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(113, 14)
        Me.Label22.TabIndex = 103
        Me.Label22.Text = "Tidl. fakturert refusjon"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BorderColor = System.Drawing.Color.Black
        Me.Label21.BorderWidth = 1
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(20, 120)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(50, 14)
        Me.Label21.TabIndex = 101
        Me.Label21.Text = "Refusjon"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BorderColor = System.Drawing.Color.Black
        Me.Label20.BorderWidth = 1
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(30, 100)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(40, 14)
        Me.Label20.TabIndex = 100
        Me.Label20.Text = "Vedtak"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label20.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BorderColor = System.Drawing.Color.Black
        Me.Label19.BorderWidth = 1
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(20, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(50, 14)
        Me.Label19.TabIndex = 99
        Me.Label19.Text = "Refusjon"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label19.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BorderColor = System.Drawing.Color.Black
        Me.Label8.BorderWidth = 1
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(30, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(40, 14)
        Me.Label8.TabIndex = 98
        Me.Label8.Text = "Vedtak"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraAvtale
        '
        Me.fraAvtale.Controls.Add(Me.tRegnHon)
        Me.fraAvtale.Controls.Add(Me.cmdHentTekst)
        Me.fraAvtale.Controls.Add(Me.Diagnose)
        Me.fraAvtale.Controls.Add(Me.BehPlan)
        Me.fraAvtale.Controls.Add(Me.BehTid)
        Me.fraAvtale.Controls.Add(Me._optBeløp_0)
        Me.fraAvtale.Controls.Add(Me._optBeløp_1)
        Me.fraAvtale.Controls.Add(Me.cmdPrintTexts)
        Me.fraAvtale.Controls.Add(Me.Label15)
        Me.fraAvtale.Controls.Add(Me.TRegning)
        Me.fraAvtale.Controls.Add(Me.Label1)
        Me.fraAvtale.Controls.Add(Me.Label2)
        Me.fraAvtale.Controls.Add(Me.Label3)
        Me.fraAvtale.Controls.Add(Me.Label4)
        Me.fraAvtale.Controls.Add(Me.Label5)
        Me.fraAvtale.Controls.Add(Me.Label6)
        Me.fraAvtale.Controls.Add(Me.Label7)
        Me.fraAvtale.Controls.Add(Me.Honorar)
        Me.fraAvtale.Controls.Add(Me.tHonorar)
        Me.fraAvtale.Controls.Add(Me.tProsent)
        Me.fraAvtale.Controls.Add(Me.tAvtBel)
        Me.fraAvtale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAvtale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAvtale.Location = New System.Drawing.Point(4, 0)
        Me.fraAvtale.Name = "fraAvtale"
        Me.fraAvtale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAvtale.Size = New System.Drawing.Size(601, 281)
        Me.fraAvtale.TabIndex = 0
        Me.fraAvtale.TabStop = False
        Me.fraAvtale.Text = "Avtale"
        '
        'tRegnHon
        '
        Me.tRegnHon.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRegnHon, True)
        Me.tRegnHon.BackColor = System.Drawing.SystemColors.Window
        Me.tRegnHon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRegnHon, OPUS.UI.General.FieldType.Currency)
        Me.tRegnHon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRegnHon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRegnHon.Location = New System.Drawing.Point(212, 235)
        Me.tRegnHon.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tRegnHon, 0)
        Me.ErrorProvider.SetMinSize(Me.tRegnHon, 0)
        Me.tRegnHon.Name = "tRegnHon"
        Me.tRegnHon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRegnHon.Size = New System.Drawing.Size(50, 20)
        Me.tRegnHon.TabIndex = 1
        '
        'cmdHentTekst
        '
        Me.cmdHentTekst.BackColor = System.Drawing.Color.Transparent
        Me.cmdHentTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHentTekst.DockingControl = Nothing
        Me.cmdHentTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHentTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHentTekst.Location = New System.Drawing.Point(476, 164)
        Me.cmdHentTekst.Name = "cmdHentTekst"
        Me.cmdHentTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHentTekst.Size = New System.Drawing.Size(105, 23)
        Me.cmdHentTekst.TabIndex = 5
        Me.cmdHentTekst.TabStop = False
        Me.cmdHentTekst.Text = "&Hent tekst"
        Me.cmdHentTekst.UseVisualStyleBackColor = False
        '
        'Diagnose
        '
        Me.Diagnose.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Diagnose, True)
        Me.Diagnose.BackColor = System.Drawing.SystemColors.Window
        Me.Diagnose.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Diagnose, OPUS.UI.General.FieldType.Currency)
        Me.Diagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Diagnose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Diagnose.Location = New System.Drawing.Point(8, 32)
        Me.Diagnose.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Diagnose, 0)
        Me.ErrorProvider.SetMinSize(Me.Diagnose, 0)
        Me.Diagnose.Multiline = True
        Me.Diagnose.Name = "Diagnose"
        Me.Diagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Diagnose.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Diagnose.Size = New System.Drawing.Size(575, 81)
        Me.Diagnose.TabIndex = 0
        Me.Diagnose.TabStop = False
        '
        'BehPlan
        '
        Me.BehPlan.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.BehPlan, True)
        Me.BehPlan.BackColor = System.Drawing.SystemColors.Window
        Me.BehPlan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.BehPlan, OPUS.UI.General.FieldType.Currency)
        Me.BehPlan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BehPlan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BehPlan.Location = New System.Drawing.Point(8, 133)
        Me.BehPlan.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.BehPlan, 0)
        Me.ErrorProvider.SetMinSize(Me.BehPlan, 0)
        Me.BehPlan.Multiline = True
        Me.BehPlan.Name = "BehPlan"
        Me.BehPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BehPlan.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BehPlan.Size = New System.Drawing.Size(462, 54)
        Me.BehPlan.TabIndex = 1
        Me.BehPlan.TabStop = False
        '
        'BehTid
        '
        Me.BehTid.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.BehTid, True)
        Me.BehTid.BackColor = System.Drawing.SystemColors.Window
        Me.BehTid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.BehTid, OPUS.UI.General.FieldType.Currency)
        Me.BehTid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BehTid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BehTid.Location = New System.Drawing.Point(212, 194)
        Me.BehTid.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.BehTid, 0)
        Me.ErrorProvider.SetMinSize(Me.BehTid, 0)
        Me.BehTid.Name = "BehTid"
        Me.BehTid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BehTid.Size = New System.Drawing.Size(50, 20)
        Me.BehTid.TabIndex = 0
        '
        '_optBeløp_0
        '
        Me._optBeløp_0.BackColor = System.Drawing.Color.Transparent
        Me._optBeløp_0.Checked = True
        Me._optBeløp_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBeløp_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBeløp_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBeløp.SetIndex(Me._optBeløp_0, CType(0, Short))
        Me._optBeløp_0.Location = New System.Drawing.Point(452, 237)
        Me._optBeløp_0.Name = "_optBeløp_0"
        Me._optBeløp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBeløp_0.Size = New System.Drawing.Size(105, 17)
        Me._optBeløp_0.TabIndex = 2
        Me._optBeløp_0.TabStop = True
        Me._optBeløp_0.Text = "Bruk honorar"
        Me._optBeløp_0.UseVisualStyleBackColor = False
        '
        '_optBeløp_1
        '
        Me._optBeløp_1.BackColor = System.Drawing.Color.Transparent
        Me._optBeløp_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBeløp_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBeløp_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBeløp.SetIndex(Me._optBeløp_1, CType(1, Short))
        Me._optBeløp_1.Location = New System.Drawing.Point(452, 254)
        Me._optBeløp_1.Name = "_optBeløp_1"
        Me._optBeløp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBeløp_1.Size = New System.Drawing.Size(121, 18)
        Me._optBeløp_1.TabIndex = 3
        Me._optBeløp_1.TabStop = True
        Me._optBeløp_1.Text = "Bruk pasientandel"
        Me._optBeløp_1.UseVisualStyleBackColor = False
        '
        'cmdPrintTexts
        '
        Me.cmdPrintTexts.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrintTexts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintTexts.DockingControl = Nothing
        Me.cmdPrintTexts.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintTexts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintTexts.Location = New System.Drawing.Point(476, 133)
        Me.cmdPrintTexts.Name = "cmdPrintTexts"
        Me.cmdPrintTexts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintTexts.Size = New System.Drawing.Size(105, 23)
        Me.cmdPrintTexts.TabIndex = 4
        Me.cmdPrintTexts.TabStop = False
        Me.cmdPrintTexts.Text = "Utskriftstekster"
        Me.cmdPrintTexts.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BorderColor = System.Drawing.Color.Black
        Me.Label15.BorderWidth = 1
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Location = New System.Drawing.Point(389, 217)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(64, 14)
        Me.Label15.TabIndex = 96
        Me.Label15.Text = "Avtalebeløp"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TRegning
        '
        Me.TRegning.BorderColor = System.Drawing.Color.Black
        Me.TRegning.BorderWidth = 1
        Me.TRegning.Cursor = System.Windows.Forms.Cursors.Default
        Me.TRegning.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRegning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TRegning.Location = New System.Drawing.Point(6, 239)
        Me.TRegning.Name = "TRegning"
        Me.TRegning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TRegning.Size = New System.Drawing.Size(199, 17)
        Me.TRegning.TabIndex = 95
        Me.TRegning.Text = "Honorar (uten trygderefusjon)"
        Me.TRegning.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Diagnose"
        '
        'Label2
        '
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(113, 17)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Behandlingsplan"
        '
        'Label3
        '
        Me.Label3.BorderColor = System.Drawing.Color.Black
        Me.Label3.BorderWidth = 1
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(100, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 17)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Behandlingstid ca."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(268, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(149, 17)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "år med aktiv behandling"
        '
        'Label5
        '
        Me.Label5.BorderColor = System.Drawing.Color.Black
        Me.Label5.BorderWidth = 1
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(124, 217)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 90
        Me.Label5.Text = "Honorar"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BorderColor = System.Drawing.Color.Black
        Me.Label6.BorderWidth = 1
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 258)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(199, 17)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Refusjon fra NAV vil dekke"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BorderColor = System.Drawing.Color.Black
        Me.Label7.BorderWidth = 1
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(265, 258)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(64, 17)
        Me.Label7.TabIndex = 88
        Me.Label7.Text = "% av ca Kr"
        '
        'Honorar
        '
        Me.Honorar.BorderColor = System.Drawing.Color.Black
        Me.Honorar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Honorar.BorderWidth = 1
        Me.Honorar.Cursor = System.Windows.Forms.Cursors.Default
        Me.Honorar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Honorar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Honorar.Location = New System.Drawing.Point(212, 214)
        Me.Honorar.Name = "Honorar"
        Me.Honorar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Honorar.Size = New System.Drawing.Size(169, 19)
        Me.Honorar.TabIndex = 5
        '
        'tHonorar
        '
        Me.tHonorar.BorderColor = System.Drawing.Color.Black
        Me.tHonorar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tHonorar.BorderWidth = 1
        Me.tHonorar.Cursor = System.Windows.Forms.Cursors.Default
        Me.tHonorar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tHonorar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tHonorar.Location = New System.Drawing.Point(332, 255)
        Me.tHonorar.Name = "tHonorar"
        Me.tHonorar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tHonorar.Size = New System.Drawing.Size(49, 19)
        Me.tHonorar.TabIndex = 8
        '
        'tProsent
        '
        Me.tProsent.BorderColor = System.Drawing.Color.Black
        Me.tProsent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tProsent.BorderWidth = 1
        Me.tProsent.Cursor = System.Windows.Forms.Cursors.Default
        Me.tProsent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tProsent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tProsent.Location = New System.Drawing.Point(212, 255)
        Me.tProsent.Name = "tProsent"
        Me.tProsent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tProsent.Size = New System.Drawing.Size(50, 19)
        Me.tProsent.TabIndex = 7
        '
        'tAvtBel
        '
        Me.tAvtBel.BorderColor = System.Drawing.Color.Black
        Me.tAvtBel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tAvtBel.BorderWidth = 1
        Me.tAvtBel.Cursor = System.Windows.Forms.Cursors.Default
        Me.tAvtBel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tAvtBel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tAvtBel.Location = New System.Drawing.Point(456, 214)
        Me.tAvtBel.Name = "tAvtBel"
        Me.tAvtBel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tAvtBel.Size = New System.Drawing.Size(86, 19)
        Me.tAvtBel.TabIndex = 9
        '
        'TDBGrid
        '
        Me.TDBGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(626, 153)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(679, 265)
        Me.TDBGrid.TabIndex = 106
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'fraPlan
        '
        Me.fraPlan.Controls.Add(Me.dgvTermins)
        Me.fraPlan.Controls.Add(Me.MndForfDatoT)
        Me.fraPlan.Controls.Add(Me.AvdrHyppighetT)
        Me.fraPlan.Controls.Add(Me.AntAvdragT)
        Me.fraPlan.Controls.Add(Me.TermingebyrT)
        Me.fraPlan.Controls.Add(Me.RentesatsT)
        Me.fraPlan.Controls.Add(Me.Termin1)
        Me.fraPlan.Controls.Add(Me.TerminA)
        Me.fraPlan.Controls.Add(Me.tRegnDato)
        Me.fraPlan.Controls.Add(Me.cboFDato)
        Me.fraPlan.Controls.Add(Me.Label18)
        Me.fraPlan.Controls.Add(Me.Label9)
        Me.fraPlan.Controls.Add(Me.Label10)
        Me.fraPlan.Controls.Add(Me.Label11)
        Me.fraPlan.Controls.Add(Me.Label12)
        Me.fraPlan.Controls.Add(Me.Label13)
        Me.fraPlan.Controls.Add(Me.Label14)
        Me.fraPlan.Controls.Add(Me.Label16)
        Me.fraPlan.Controls.Add(Me.Label17)
        Me.fraPlan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPlan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPlan.Location = New System.Drawing.Point(4, 281)
        Me.fraPlan.Name = "fraPlan"
        Me.fraPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPlan.Size = New System.Drawing.Size(400, 229)
        Me.fraPlan.TabIndex = 1
        Me.fraPlan.TabStop = False
        Me.fraPlan.Text = "Betalingsplan"
        '
        'dgvTermins
        '
        Me.dgvTermins.AllowUserToAddRows = False
        Me.dgvTermins.AllowUserToDeleteRows = False
        Me.dgvTermins.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTermins.Location = New System.Drawing.Point(199, 13)
        Me.dgvTermins.Name = "dgvTermins"
        Me.dgvTermins.ReadOnly = True
        Me.dgvTermins.RowHeadersVisible = False
        Me.dgvTermins.Size = New System.Drawing.Size(195, 209)
        Me.dgvTermins.TabIndex = 87
        '
        'MndForfDatoT
        '
        Me.MndForfDatoT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.MndForfDatoT, True)
        Me.MndForfDatoT.BackColor = System.Drawing.SystemColors.Window
        Me.MndForfDatoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.MndForfDatoT, OPUS.UI.General.FieldType.Currency)
        Me.MndForfDatoT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MndForfDatoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MndForfDatoT.Location = New System.Drawing.Point(116, 141)
        Me.MndForfDatoT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.MndForfDatoT, 0)
        Me.ErrorProvider.SetMinSize(Me.MndForfDatoT, 0)
        Me.MndForfDatoT.Name = "MndForfDatoT"
        Me.MndForfDatoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MndForfDatoT.Size = New System.Drawing.Size(47, 20)
        Me.MndForfDatoT.TabIndex = 6
        Me.MndForfDatoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AvdrHyppighetT
        '
        Me.AvdrHyppighetT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.AvdrHyppighetT, True)
        Me.AvdrHyppighetT.BackColor = System.Drawing.SystemColors.Window
        Me.AvdrHyppighetT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.AvdrHyppighetT, OPUS.UI.General.FieldType.Currency)
        Me.AvdrHyppighetT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvdrHyppighetT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AvdrHyppighetT.Location = New System.Drawing.Point(116, 101)
        Me.AvdrHyppighetT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.AvdrHyppighetT, 0)
        Me.ErrorProvider.SetMinSize(Me.AvdrHyppighetT, 0)
        Me.AvdrHyppighetT.Name = "AvdrHyppighetT"
        Me.AvdrHyppighetT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvdrHyppighetT.Size = New System.Drawing.Size(47, 20)
        Me.AvdrHyppighetT.TabIndex = 4
        Me.AvdrHyppighetT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AntAvdragT
        '
        Me.AntAvdragT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.AntAvdragT, True)
        Me.AntAvdragT.BackColor = System.Drawing.SystemColors.Window
        Me.AntAvdragT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.AntAvdragT, OPUS.UI.General.FieldType.Currency)
        Me.AntAvdragT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AntAvdragT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AntAvdragT.Location = New System.Drawing.Point(116, 121)
        Me.AntAvdragT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.AntAvdragT, 0)
        Me.ErrorProvider.SetMinSize(Me.AntAvdragT, 0)
        Me.AntAvdragT.Name = "AntAvdragT"
        Me.AntAvdragT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AntAvdragT.Size = New System.Drawing.Size(47, 20)
        Me.AntAvdragT.TabIndex = 5
        Me.AntAvdragT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TermingebyrT
        '
        Me.TermingebyrT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.TermingebyrT, True)
        Me.TermingebyrT.BackColor = System.Drawing.SystemColors.Window
        Me.TermingebyrT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.TermingebyrT, OPUS.UI.General.FieldType.Currency)
        Me.TermingebyrT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TermingebyrT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TermingebyrT.Location = New System.Drawing.Point(116, 77)
        Me.TermingebyrT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.TermingebyrT, 0)
        Me.ErrorProvider.SetMinSize(Me.TermingebyrT, 0)
        Me.TermingebyrT.Name = "TermingebyrT"
        Me.TermingebyrT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TermingebyrT.Size = New System.Drawing.Size(47, 20)
        Me.TermingebyrT.TabIndex = 3
        Me.TermingebyrT.Text = "0"
        Me.TermingebyrT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RentesatsT
        '
        Me.RentesatsT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.RentesatsT, True)
        Me.RentesatsT.BackColor = System.Drawing.SystemColors.Window
        Me.RentesatsT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.RentesatsT, OPUS.UI.General.FieldType.Currency)
        Me.RentesatsT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RentesatsT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RentesatsT.Location = New System.Drawing.Point(116, 57)
        Me.RentesatsT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.RentesatsT, 0)
        Me.ErrorProvider.SetMinSize(Me.RentesatsT, 0)
        Me.RentesatsT.Name = "RentesatsT"
        Me.RentesatsT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RentesatsT.Size = New System.Drawing.Size(47, 20)
        Me.RentesatsT.TabIndex = 2
        Me.RentesatsT.Text = "0"
        Me.RentesatsT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Termin1
        '
        Me.Termin1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Termin1, True)
        Me.Termin1.BackColor = System.Drawing.SystemColors.Window
        Me.Termin1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Termin1, OPUS.UI.General.FieldType.Currency)
        Me.Termin1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Termin1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Termin1.Location = New System.Drawing.Point(116, 16)
        Me.Termin1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Termin1, 0)
        Me.ErrorProvider.SetMinSize(Me.Termin1, 0)
        Me.Termin1.Name = "Termin1"
        Me.Termin1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Termin1.Size = New System.Drawing.Size(47, 20)
        Me.Termin1.TabIndex = 0
        Me.Termin1.Text = "0"
        Me.Termin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TerminA
        '
        Me.TerminA.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.TerminA, True)
        Me.TerminA.BackColor = System.Drawing.SystemColors.Window
        Me.TerminA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.TerminA, OPUS.UI.General.FieldType.Currency)
        Me.TerminA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TerminA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TerminA.Location = New System.Drawing.Point(116, 37)
        Me.TerminA.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.TerminA, 0)
        Me.ErrorProvider.SetMinSize(Me.TerminA, 0)
        Me.TerminA.Name = "TerminA"
        Me.TerminA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TerminA.Size = New System.Drawing.Size(47, 20)
        Me.TerminA.TabIndex = 1
        Me.TerminA.Text = "0"
        Me.TerminA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tRegnDato
        '
        Me.tRegnDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.tRegnDato.Location = New System.Drawing.Point(116, 189)
        Me.tRegnDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.tRegnDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.tRegnDato.Name = "tRegnDato"
        Me.tRegnDato.Size = New System.Drawing.Size(84, 20)
        Me.tRegnDato.TabIndex = 8
        '
        'cboFDato
        '
        Me.cboFDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboFDato.Location = New System.Drawing.Point(116, 169)
        Me.cboFDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboFDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboFDato.Name = "cboFDato"
        Me.cboFDato.Size = New System.Drawing.Size(84, 20)
        Me.cboFDato.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BorderColor = System.Drawing.Color.Black
        Me.Label18.BorderWidth = 1
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Location = New System.Drawing.Point(56, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(59, 14)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "Avtaledato"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BorderColor = System.Drawing.Color.Black
        Me.Label9.BorderWidth = 1
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(19, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(96, 14)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "Første forfallsdato"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BorderColor = System.Drawing.Color.Black
        Me.Label10.BorderWidth = 1
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Location = New System.Drawing.Point(11, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(104, 14)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "Månedlig forfallsdag"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BorderColor = System.Drawing.Color.Black
        Me.Label11.BorderWidth = 1
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Location = New System.Drawing.Point(22, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(92, 14)
        Me.Label11.TabIndex = 83
        Me.Label11.Text = "Ant. avdrag pr. år"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BorderColor = System.Drawing.Color.Black
        Me.Label12.BorderWidth = 1
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(35, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(79, 14)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "Tot.ant. avdrag"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BorderColor = System.Drawing.Color.Black
        Me.Label13.BorderWidth = 1
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Location = New System.Drawing.Point(48, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(66, 14)
        Me.Label13.TabIndex = 81
        Me.Label13.Text = "Termingebyr"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BorderColor = System.Drawing.Color.Black
        Me.Label14.BorderWidth = 1
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(59, 60)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(56, 14)
        Me.Label14.TabIndex = 80
        Me.Label14.Text = "Rentesats"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BorderColor = System.Drawing.Color.Black
        Me.Label16.BorderWidth = 1
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(64, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(50, 14)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "1. Termin"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BorderColor = System.Drawing.Color.Black
        Me.Label17.BorderWidth = 1
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Location = New System.Drawing.Point(36, 40)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(79, 14)
        Me.Label17.TabIndex = 78
        Me.Label17.Text = "Andre terminer"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.DockingControl = Nothing
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(293, 521)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(97, 23)
        Me.cmdSave.TabIndex = 57
        Me.cmdSave.Text = "Spara, slutför ej"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'PrintID
        '
        Me.PrintID.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.PrintID, True)
        Me.PrintID.BackColor = System.Drawing.SystemColors.Window
        Me.PrintID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.PrintID, OPUS.UI.General.FieldType.Currency)
        Me.PrintID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PrintID.Location = New System.Drawing.Point(622, 528)
        Me.PrintID.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.PrintID, 0)
        Me.ErrorProvider.SetMinSize(Me.PrintID, 0)
        Me.PrintID.Name = "PrintID"
        Me.PrintID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PrintID.Size = New System.Drawing.Size(25, 20)
        Me.PrintID.TabIndex = 60
        Me.PrintID.TabStop = False
        Me.PrintID.Text = "0"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(396, 521)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(100, 23)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK, slutför"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(502, 521)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(100, 23)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'PasnrL
        '
        Me.PasnrL.BorderColor = System.Drawing.Color.Black
        Me.PasnrL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PasnrL.BorderWidth = 1
        Me.PasnrL.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasnrL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasnrL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasnrL.Location = New System.Drawing.Point(16, 616)
        Me.PasnrL.Name = "PasnrL"
        Me.PasnrL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasnrL.Size = New System.Drawing.Size(57, 17)
        Me.PasnrL.TabIndex = 64
        Me.PasnrL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasnavnL
        '
        Me.PasnavnL.BorderColor = System.Drawing.Color.Black
        Me.PasnavnL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PasnavnL.BorderWidth = 1
        Me.PasnavnL.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasnavnL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasnavnL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasnavnL.Location = New System.Drawing.Point(72, 616)
        Me.PasnavnL.Name = "PasnavnL"
        Me.PasnavnL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasnavnL.Size = New System.Drawing.Size(441, 17)
        Me.PasnavnL.TabIndex = 63
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleRight
        Me.cmdPrint.Location = New System.Drawing.Point(173, 521)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(96, 23)
        Me.cmdPrint.TabIndex = 5
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'frm_KjOrtBehAvtale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(612, 552)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.chkSSN)
        Me.Controls.Add(Me.chkTermin1)
        Me.Controls.Add(Me.cmdKunAvtale)
        Me.Controls.Add(Me.cmdTilsagn)
        Me.Controls.Add(Me.chkFaktura)
        Me.Controls.Add(Me.chkBetplan)
        Me.Controls.Add(Me.fraTilsagn)
        Me.Controls.Add(Me.fraAvtale)
        Me.Controls.Add(Me.fraPlan)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PrintID)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.PasnrL)
        Me.Controls.Add(Me.PasnavnL)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_KjOrtBehAvtale"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "kjobeh"
        Me.Text = "Kjeveortopedisk behandlingsavtale"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTilsagn.ResumeLayout(False)
        Me.fraTilsagn.PerformLayout()
        Me.fraAvtale.ResumeLayout(False)
        Me.fraAvtale.PerformLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPlan.ResumeLayout(False)
        Me.fraPlan.PerformLayout()
        CType(Me.dgvTermins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optBeløp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
