<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class BetAvt
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Public WithEvents chkSSN As OPUS.UI.General.OpusCheckBox
	Public WithEvents txtBetAvtGebyr As OPUS.UI.General.OpusTextBox
	Public WithEvents chkFaktura As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkBetplan As OPUS.UI.General.OpusCheckBox
	Public WithEvents tAvtBel As OPUS.UI.General.OpusTextBox
	Public WithEvents MndForfDatoT As OPUS.UI.General.OpusTextBox
	Public WithEvents AvdrHyppighetT As OPUS.UI.General.OpusTextBox
	Public WithEvents AntAvdragT As OPUS.UI.General.OpusTextBox
	Public WithEvents TermingebyrT As OPUS.UI.General.OpusTextBox
	Public WithEvents RentesatsT As OPUS.UI.General.OpusTextBox
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents lblBetAvtGebyr As OPUS.UI.General.OpusLabel
    Public WithEvents PasnavnL As OPUS.UI.General.OpusLabel
    Public WithEvents Label8 As OPUS.UI.General.OpusLabel
    Public WithEvents PasnrL As OPUS.UI.General.OpusLabel
    Public WithEvents Label7 As OPUS.UI.General.OpusLabel
    Public WithEvents Label6 As OPUS.UI.General.OpusLabel
    Public WithEvents Label5 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Public WithEvents Label3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents Label9 As OPUS.UI.General.OpusLabel
    Friend WithEvents Forfall1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents EffRenteL As OPUS.UI.General.OpusLabel
	Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BetAvt))
        Me.chkSSN = New OPUS.UI.General.OpusCheckBox
        Me.txtBetAvtGebyr = New OPUS.UI.General.OpusTextBox
        Me.chkFaktura = New OPUS.UI.General.OpusCheckBox
        Me.chkBetplan = New OPUS.UI.General.OpusCheckBox
        Me.tAvtBel = New OPUS.UI.General.OpusTextBox
        Me.MndForfDatoT = New OPUS.UI.General.OpusTextBox
        Me.AvdrHyppighetT = New OPUS.UI.General.OpusTextBox
        Me.AntAvdragT = New OPUS.UI.General.OpusTextBox
        Me.TermingebyrT = New OPUS.UI.General.OpusTextBox
        Me.RentesatsT = New OPUS.UI.General.OpusTextBox
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.lblBetAvtGebyr = New OPUS.UI.General.OpusLabel
        Me.PasnavnL = New OPUS.UI.General.OpusLabel
        Me.Label8 = New OPUS.UI.General.OpusLabel
        Me.PasnrL = New OPUS.UI.General.OpusLabel
        Me.Label7 = New OPUS.UI.General.OpusLabel
        Me.Label6 = New OPUS.UI.General.OpusLabel
        Me.Label5 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.Label9 = New OPUS.UI.General.OpusLabel
        Me.Forfall1 = New OPUS.UI.General.OpusDateTimePicker
        Me.EffRenteL = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkSSN
        '
        Me.chkSSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSN.DockingControl = Nothing
        Me.chkSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSSN.Location = New System.Drawing.Point(20, 403)
        Me.chkSSN.Name = "chkSSN"
        Me.chkSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSN.Size = New System.Drawing.Size(267, 17)
        Me.chkSSN.TabIndex = 10
        Me.chkSSN.Text = "Pers nr på faktura"
        Me.chkSSN.UseVisualStyleBackColor = False
        Me.chkSSN.Visible = False
        '
        'txtBetAvtGebyr
        '
        Me.txtBetAvtGebyr.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBetAvtGebyr, True)
        Me.txtBetAvtGebyr.BackColor = System.Drawing.SystemColors.Window
        Me.txtBetAvtGebyr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBetAvtGebyr, OPUS.UI.General.FieldType.NumberT)
        Me.txtBetAvtGebyr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBetAvtGebyr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBetAvtGebyr.Location = New System.Drawing.Point(250, 66)
        Me.txtBetAvtGebyr.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBetAvtGebyr, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBetAvtGebyr, 0)
        Me.txtBetAvtGebyr.Name = "txtBetAvtGebyr"
        Me.txtBetAvtGebyr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBetAvtGebyr.Size = New System.Drawing.Size(47, 20)
        Me.txtBetAvtGebyr.TabIndex = 3
        Me.txtBetAvtGebyr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkFaktura
        '
        Me.chkFaktura.Checked = True
        Me.chkFaktura.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFaktura.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaktura.DockingControl = Nothing
        Me.chkFaktura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFaktura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaktura.Location = New System.Drawing.Point(20, 385)
        Me.chkFaktura.Name = "chkFaktura"
        Me.chkFaktura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaktura.Size = New System.Drawing.Size(267, 17)
        Me.chkFaktura.TabIndex = 9
        Me.chkFaktura.Text = "Skriv alle fakturablanketter nå"
        Me.chkFaktura.UseVisualStyleBackColor = False
        '
        'chkBetplan
        '
        Me.chkBetplan.Checked = True
        Me.chkBetplan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBetplan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBetplan.DockingControl = Nothing
        Me.chkBetplan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBetplan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBetplan.Location = New System.Drawing.Point(20, 367)
        Me.chkBetplan.Name = "chkBetplan"
        Me.chkBetplan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBetplan.Size = New System.Drawing.Size(267, 17)
        Me.chkBetplan.TabIndex = 8
        Me.chkBetplan.Text = "Skriv betalingsplan"
        Me.chkBetplan.UseVisualStyleBackColor = False
        '
        'tAvtBel
        '
        Me.tAvtBel.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tAvtBel, True)
        Me.tAvtBel.BackColor = System.Drawing.SystemColors.Window
        Me.tAvtBel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tAvtBel, OPUS.UI.General.FieldType.NumberT)
        Me.tAvtBel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tAvtBel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tAvtBel.Location = New System.Drawing.Point(95, 43)
        Me.tAvtBel.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tAvtBel, 0)
        Me.ErrorProvider.SetMinSize(Me.tAvtBel, 0)
        Me.tAvtBel.Name = "tAvtBel"
        Me.tAvtBel.ReadOnly = True
        Me.tAvtBel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tAvtBel.Size = New System.Drawing.Size(47, 20)
        Me.tAvtBel.TabIndex = 0
        Me.tAvtBel.TabStop = False
        Me.tAvtBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MndForfDatoT
        '
        Me.MndForfDatoT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.MndForfDatoT, True)
        Me.MndForfDatoT.BackColor = System.Drawing.SystemColors.Window
        Me.MndForfDatoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.MndForfDatoT, OPUS.UI.General.FieldType.NumberT)
        Me.MndForfDatoT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MndForfDatoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MndForfDatoT.Location = New System.Drawing.Point(581, 43)
        Me.MndForfDatoT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.MndForfDatoT, 0)
        Me.ErrorProvider.SetMinSize(Me.MndForfDatoT, 0)
        Me.MndForfDatoT.Name = "MndForfDatoT"
        Me.MndForfDatoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MndForfDatoT.Size = New System.Drawing.Size(19, 20)
        Me.MndForfDatoT.TabIndex = 6
        Me.MndForfDatoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AvdrHyppighetT
        '
        Me.AvdrHyppighetT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.AvdrHyppighetT, True)
        Me.AvdrHyppighetT.BackColor = System.Drawing.SystemColors.Window
        Me.AvdrHyppighetT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.AvdrHyppighetT, OPUS.UI.General.FieldType.NumberT)
        Me.AvdrHyppighetT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvdrHyppighetT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AvdrHyppighetT.Location = New System.Drawing.Point(435, 66)
        Me.AvdrHyppighetT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.AvdrHyppighetT, 0)
        Me.ErrorProvider.SetMinSize(Me.AvdrHyppighetT, 0)
        Me.AvdrHyppighetT.Name = "AvdrHyppighetT"
        Me.AvdrHyppighetT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvdrHyppighetT.Size = New System.Drawing.Size(19, 20)
        Me.AvdrHyppighetT.TabIndex = 5
        Me.AvdrHyppighetT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AntAvdragT
        '
        Me.AntAvdragT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.AntAvdragT, True)
        Me.AntAvdragT.BackColor = System.Drawing.SystemColors.Window
        Me.AntAvdragT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.AntAvdragT, OPUS.UI.General.FieldType.NumberT)
        Me.AntAvdragT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AntAvdragT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AntAvdragT.Location = New System.Drawing.Point(435, 42)
        Me.AntAvdragT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.AntAvdragT, 0)
        Me.ErrorProvider.SetMinSize(Me.AntAvdragT, 0)
        Me.AntAvdragT.Name = "AntAvdragT"
        Me.AntAvdragT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AntAvdragT.Size = New System.Drawing.Size(19, 20)
        Me.AntAvdragT.TabIndex = 4
        Me.AntAvdragT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TermingebyrT
        '
        Me.TermingebyrT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.TermingebyrT, True)
        Me.TermingebyrT.BackColor = System.Drawing.SystemColors.Window
        Me.TermingebyrT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.TermingebyrT, OPUS.UI.General.FieldType.NumberT)
        Me.TermingebyrT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TermingebyrT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TermingebyrT.Location = New System.Drawing.Point(250, 43)
        Me.TermingebyrT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.TermingebyrT, 0)
        Me.ErrorProvider.SetMinSize(Me.TermingebyrT, 0)
        Me.TermingebyrT.Name = "TermingebyrT"
        Me.TermingebyrT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TermingebyrT.Size = New System.Drawing.Size(47, 20)
        Me.TermingebyrT.TabIndex = 2
        Me.TermingebyrT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RentesatsT
        '
        Me.RentesatsT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.RentesatsT, True)
        Me.RentesatsT.BackColor = System.Drawing.SystemColors.Window
        Me.RentesatsT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.RentesatsT, OPUS.UI.General.FieldType.NumberT)
        Me.RentesatsT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RentesatsT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RentesatsT.Location = New System.Drawing.Point(95, 66)
        Me.RentesatsT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.RentesatsT, 0)
        Me.ErrorProvider.SetMinSize(Me.RentesatsT, 0)
        Me.RentesatsT.Name = "RentesatsT"
        Me.RentesatsT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RentesatsT.Size = New System.Drawing.Size(47, 20)
        Me.RentesatsT.TabIndex = 1
        Me.RentesatsT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Enabled = False
        Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.Betaling)
        Me.OKPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(499, 406)
        Me.OKPB.Name = "OKPB"
        Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.Insert)
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 11
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.AvbrytPB, OPUS.Main.Entity.Betaling)
        Me.AvbrytPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(580, 406)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.PermissionProvider.SetPermission(Me.AvbrytPB, OPUS.Main.Permission.Insert)
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 12
        Me.AvbrytPB.Text = "Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'lblBetAvtGebyr
        '
        Me.lblBetAvtGebyr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBetAvtGebyr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBetAvtGebyr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBetAvtGebyr.Location = New System.Drawing.Point(146, 70)
        Me.lblBetAvtGebyr.Name = "lblBetAvtGebyr"
        Me.lblBetAvtGebyr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBetAvtGebyr.Size = New System.Drawing.Size(101, 16)
        Me.lblBetAvtGebyr.TabIndex = 27
        Me.lblBetAvtGebyr.Text = "Adm.gebyr:"
        Me.lblBetAvtGebyr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasnavnL
        '
        Me.PasnavnL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PasnavnL.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasnavnL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PasnavnL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasnavnL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasnavnL.Location = New System.Drawing.Point(157, 10)
        Me.PasnavnL.Name = "PasnavnL"
        Me.PasnavnL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasnavnL.Size = New System.Drawing.Size(436, 19)
        Me.PasnavnL.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(2, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Pasient:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasnrL
        '
        Me.PasnrL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PasnrL.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasnrL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasnrL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasnrL.Location = New System.Drawing.Point(85, 10)
        Me.PasnrL.Name = "PasnrL"
        Me.PasnrL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasnrL.Size = New System.Drawing.Size(69, 19)
        Me.PasnrL.TabIndex = 23
        Me.PasnrL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(455, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(120, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Første forfallsdato:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(455, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(120, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Månedlig forfallsdag:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(302, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(130, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Ant. avdrag pr. år:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(302, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(130, 16)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Tot.ant. avdrag:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(146, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(101, 16)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Termingebyr:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(1, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Rentesats"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(1, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Avtalebeløp"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(5, 106)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(656, 247)
        Me.TDBGrid.TabIndex = 13
        Me.TDBGrid.TabStop = False
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'Label9
        '
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(373, 368)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(198, 16)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Effektiv rente"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label9.Visible = False
        '
        'Forfall1
        '
        Me.Forfall1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Forfall1.Location = New System.Drawing.Point(581, 66)
        Me.Forfall1.MaxDate = New Date(2100, 1, 1, 0, 0, 0, 0)
        Me.Forfall1.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.Forfall1.Name = "Forfall1"
        Me.Forfall1.Size = New System.Drawing.Size(87, 20)
        Me.Forfall1.TabIndex = 7
        '
        'EffRenteL
        '
        Me.EffRenteL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EffRenteL.Cursor = System.Windows.Forms.Cursors.Default
        Me.EffRenteL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EffRenteL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EffRenteL.Location = New System.Drawing.Point(574, 365)
        Me.EffRenteL.Name = "EffRenteL"
        Me.EffRenteL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EffRenteL.Size = New System.Drawing.Size(47, 19)
        Me.EffRenteL.TabIndex = 32
        Me.EffRenteL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BetAvt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(674, 441)
        Me.Controls.Add(Me.EffRenteL)
        Me.Controls.Add(Me.Forfall1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.chkSSN)
        Me.Controls.Add(Me.txtBetAvtGebyr)
        Me.Controls.Add(Me.tAvtBel)
        Me.Controls.Add(Me.MndForfDatoT)
        Me.Controls.Add(Me.AvdrHyppighetT)
        Me.Controls.Add(Me.AntAvdragT)
        Me.Controls.Add(Me.TermingebyrT)
        Me.Controls.Add(Me.RentesatsT)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkFaktura)
        Me.Controls.Add(Me.chkBetplan)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.lblBetAvtGebyr)
        Me.Controls.Add(Me.PasnavnL)
        Me.Controls.Add(Me.PasnrL)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(121, 45)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BetAvt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Betalingsavtale"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
