Partial Class Kostnadsoverslag
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Kostnadsoverslag))
        Me.chkJr = New OPUS.UI.General.OpusCheckBox
        Me.chkATB1 = New OPUS.UI.General.OpusCheckBox
        Me.chkATB2 = New OPUS.UI.General.OpusCheckBox
        Me.chkHighcostResetflag = New OPUS.UI.General.OpusCheckBox
        Me.dtpPlannedTreatmentDate = New OPUS.UI.General.OpusDateTimePicker
        Me.lblPlannedTreatmentDate = New OPUS.UI.General.OpusLabel
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me.cboCounty = New OPUS.UI.General.OpusComboBox
        Me.orbCounty = New OPUS.UI.General.OpusRadioButton
        Me.SosKontorCbo = New OPUS.UI.General.OpusComboBox
        Me.TrKontorCbo = New OPUS.UI.General.OpusComboBox
        Me.FSelskapCbo = New OPUS.UI.General.OpusComboBox
        Me.pbNy = New OPUS.UI.General.OpusButton
        Me.pbEndre = New OPUS.UI.General.OpusButton
        Me.pbSlett = New OPUS.UI.General.OpusButton
        Me.SosKontOpt = New OPUS.UI.General.OpusRadioButton
        Me.TrKontOpt = New OPUS.UI.General.OpusRadioButton
        Me.PasOpt = New OPUS.UI.General.OpusRadioButton
        Me.FSelskapOpt = New OPUS.UI.General.OpusRadioButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.lNavn = New OPUS.UI.General.OpusLabel
        Me.lAdr1 = New OPUS.UI.General.OpusLabel
        Me.lAdr2 = New OPUS.UI.General.OpusLabel
        Me.lPostnr = New OPUS.UI.General.OpusLabel
        Me.lPoststed = New OPUS.UI.General.OpusLabel
        Me.lblPrintOutHeader = New OPUS.UI.General.OpusLabel
        Me.txtPrintOutHeader = New OPUS.UI.General.OpusTextBox
        Me.txtPrintOutText = New OPUS.UI.General.OpusTextBox
        Me.lblPrintOutText = New OPUS.UI.General.OpusLabel
        Me.txtNotes = New OPUS.UI.General.OpusTextBox
        Me.lblNotes = New OPUS.UI.General.OpusLabel
        Me.panelSweInsuranceStartValue = New OPUS.UI.General.OpusPanel
        Me.lblInsuranceStartValue2 = New OPUS.UI.General.OpusLabel
        Me.txtInsuranceStartValue1 = New OPUS.UI.General.OpusTextBox
        Me.txtInsuranceStartValue2 = New OPUS.UI.General.OpusTextBox
        Me.lblInsuranceStartValue1 = New OPUS.UI.General.OpusLabel
        Me.cmdEdit = New OPUS.UI.General.OpusButton
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.cmdTVR2008 = New OPUS.UI.General.OpusButton
        Me.cmdGetTexts = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.panelSweInsuranceStartValue.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkJr
        '
        Me.chkJr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkJr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJr.DockingControl = Nothing
        Me.chkJr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkJr.Location = New System.Drawing.Point(8, 682)
        Me.chkJr.Name = "chkJr"
        Me.chkJr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJr.Size = New System.Drawing.Size(269, 23)
        Me.chkJr.TabIndex = 11
        Me.chkJr.Text = "Skjul linje for kostnadsoverslag i journal"
        Me.chkJr.UseVisualStyleBackColor = False
        '
        'chkATB1
        '
        Me.chkATB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkATB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkATB1.DockingControl = Nothing
        Me.chkATB1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkATB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkATB1.Location = New System.Drawing.Point(575, 622)
        Me.chkATB1.Name = "chkATB1"
        Me.chkATB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkATB1.Size = New System.Drawing.Size(269, 23)
        Me.chkATB1.TabIndex = 11
        Me.chkATB1.Text = "ATB 1"
        Me.chkATB1.UseVisualStyleBackColor = False
        Me.chkATB1.Visible = False
        '
        'chkATB2
        '
        Me.chkATB2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkATB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkATB2.DockingControl = Nothing
        Me.chkATB2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkATB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkATB2.Location = New System.Drawing.Point(651, 622)
        Me.chkATB2.Name = "chkATB2"
        Me.chkATB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkATB2.Size = New System.Drawing.Size(269, 23)
        Me.chkATB2.TabIndex = 11
        Me.chkATB2.Text = "ATB 2"
        Me.chkATB2.UseVisualStyleBackColor = False
        Me.chkATB2.Visible = False
        '
        'chkHighcostResetflag
        '
        Me.chkHighcostResetflag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHighcostResetflag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHighcostResetflag.DockingControl = Nothing
        Me.chkHighcostResetflag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHighcostResetflag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHighcostResetflag.Location = New System.Drawing.Point(575, 642)
        Me.chkHighcostResetflag.Name = "chkHighcostResetflag"
        Me.chkHighcostResetflag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHighcostResetflag.Size = New System.Drawing.Size(269, 23)
        Me.chkHighcostResetflag.TabIndex = 11
        Me.chkHighcostResetflag.Text = "Start av ersättningsperiod"
        Me.chkHighcostResetflag.UseVisualStyleBackColor = False
        Me.chkHighcostResetflag.Visible = False
        '
        'dtpPlannedTreatmentDate
        '
        Me.dtpPlannedTreatmentDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpPlannedTreatmentDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpPlannedTreatmentDate.Location = New System.Drawing.Point(776, 642)
        Me.dtpPlannedTreatmentDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpPlannedTreatmentDate.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.dtpPlannedTreatmentDate.Name = "dtpPlannedTreatmentDate"
        Me.dtpPlannedTreatmentDate.Size = New System.Drawing.Size(85, 20)
        Me.dtpPlannedTreatmentDate.TabIndex = 2
        Me.dtpPlannedTreatmentDate.Visible = False
        '
        'lblPlannedTreatmentDate
        '
        Me.lblPlannedTreatmentDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlannedTreatmentDate.AutoSize = True
        Me.lblPlannedTreatmentDate.BorderColor = System.Drawing.Color.Black
        Me.lblPlannedTreatmentDate.BorderWidth = 1
        Me.lblPlannedTreatmentDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlannedTreatmentDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlannedTreatmentDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlannedTreatmentDate.Location = New System.Drawing.Point(776, 622)
        Me.lblPlannedTreatmentDate.Name = "lblPlannedTreatmentDate"
        Me.lblPlannedTreatmentDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlannedTreatmentDate.Size = New System.Drawing.Size(136, 14)
        Me.lblPlannedTreatmentDate.TabIndex = 18
        Me.lblPlannedTreatmentDate.Text = "Planerat behandlingsdatum"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cboCounty)
        Me.Frame1.Controls.Add(Me.orbCounty)
        Me.Frame1.Controls.Add(Me.SosKontorCbo)
        Me.Frame1.Controls.Add(Me.TrKontorCbo)
        Me.Frame1.Controls.Add(Me.FSelskapCbo)
        Me.Frame1.Controls.Add(Me.pbNy)
        Me.Frame1.Controls.Add(Me.pbEndre)
        Me.Frame1.Controls.Add(Me.pbSlett)
        Me.Frame1.Controls.Add(Me.SosKontOpt)
        Me.Frame1.Controls.Add(Me.TrKontOpt)
        Me.Frame1.Controls.Add(Me.PasOpt)
        Me.Frame1.Controls.Add(Me.FSelskapOpt)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(10, 10)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(445, 160)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Adresseres til"
        '
        'cboCounty
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboCounty, True)
        Me.cboCounty.BackColor = System.Drawing.SystemColors.Window
        Me.cboCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboCounty, OPUS.UI.General.FieldType.String)
        Me.cboCounty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCounty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCounty.IntegralHeight = False
        Me.cboCounty.Location = New System.Drawing.Point(141, 124)
        Me.ErrorProvider.SetMaxSize(Me.cboCounty, 0)
        Me.ErrorProvider.SetMinSize(Me.cboCounty, 0)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCounty.Size = New System.Drawing.Size(279, 22)
        Me.cboCounty.Sorted = True
        Me.cboCounty.TabIndex = 23
        Me.cboCounty.Visible = False
        '
        'orbCounty
        '
        Me.orbCounty.BackColor = System.Drawing.Color.Transparent
        Me.orbCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.orbCounty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.orbCounty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.orbCounty.Location = New System.Drawing.Point(25, 125)
        Me.orbCounty.Name = "orbCounty"
        Me.orbCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.orbCounty.Size = New System.Drawing.Size(110, 20)
        Me.orbCounty.TabIndex = 22
        Me.orbCounty.TabStop = True
        Me.orbCounty.Text = "Landsting "
        Me.orbCounty.UseVisualStyleBackColor = False
        Me.orbCounty.Visible = False
        '
        'SosKontorCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.SosKontorCbo, True)
        Me.SosKontorCbo.BackColor = System.Drawing.SystemColors.Window
        Me.SosKontorCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.SosKontorCbo, OPUS.UI.General.FieldType.String)
        Me.SosKontorCbo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SosKontorCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SosKontorCbo.IntegralHeight = False
        Me.SosKontorCbo.Location = New System.Drawing.Point(141, 98)
        Me.ErrorProvider.SetMaxSize(Me.SosKontorCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.SosKontorCbo, 0)
        Me.SosKontorCbo.Name = "SosKontorCbo"
        Me.SosKontorCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SosKontorCbo.Size = New System.Drawing.Size(279, 22)
        Me.SosKontorCbo.Sorted = True
        Me.SosKontorCbo.TabIndex = 6
        '
        'TrKontorCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.TrKontorCbo, True)
        Me.TrKontorCbo.BackColor = System.Drawing.SystemColors.Window
        Me.TrKontorCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.TrKontorCbo, OPUS.UI.General.FieldType.String)
        Me.TrKontorCbo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrKontorCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TrKontorCbo.IntegralHeight = False
        Me.TrKontorCbo.Location = New System.Drawing.Point(141, 72)
        Me.ErrorProvider.SetMaxSize(Me.TrKontorCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.TrKontorCbo, 0)
        Me.TrKontorCbo.Name = "TrKontorCbo"
        Me.TrKontorCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TrKontorCbo.Size = New System.Drawing.Size(279, 22)
        Me.TrKontorCbo.TabIndex = 4
        '
        'FSelskapCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.FSelskapCbo, True)
        Me.FSelskapCbo.BackColor = System.Drawing.SystemColors.Window
        Me.FSelskapCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.FSelskapCbo, OPUS.UI.General.FieldType.String)
        Me.FSelskapCbo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FSelskapCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FSelskapCbo.IntegralHeight = False
        Me.FSelskapCbo.Location = New System.Drawing.Point(141, 46)
        Me.ErrorProvider.SetMaxSize(Me.FSelskapCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.FSelskapCbo, 0)
        Me.FSelskapCbo.Name = "FSelskapCbo"
        Me.FSelskapCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FSelskapCbo.Size = New System.Drawing.Size(279, 22)
        Me.FSelskapCbo.Sorted = True
        Me.FSelskapCbo.TabIndex = 2
        '
        'pbNy
        '
        Me.pbNy.BackColor = System.Drawing.Color.Transparent
        Me.pbNy.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbNy.DockingControl = Nothing
        Me.pbNy.Enabled = False
        Me.pbNy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbNy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbNy.Location = New System.Drawing.Point(183, 15)
        Me.pbNy.Name = "pbNy"
        Me.pbNy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbNy.Size = New System.Drawing.Size(75, 23)
        Me.pbNy.TabIndex = 21
        Me.pbNy.Text = "&Ny"
        Me.pbNy.UseVisualStyleBackColor = False
        Me.pbNy.Visible = False
        '
        'pbEndre
        '
        Me.pbEndre.BackColor = System.Drawing.Color.Transparent
        Me.pbEndre.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbEndre.DockingControl = Nothing
        Me.pbEndre.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbEndre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbEndre.Location = New System.Drawing.Point(264, 15)
        Me.pbEndre.Name = "pbEndre"
        Me.pbEndre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbEndre.Size = New System.Drawing.Size(75, 23)
        Me.pbEndre.TabIndex = 20
        Me.pbEndre.Text = "&Endre"
        Me.pbEndre.UseVisualStyleBackColor = False
        Me.pbEndre.Visible = False
        '
        'pbSlett
        '
        Me.pbSlett.BackColor = System.Drawing.Color.Transparent
        Me.pbSlett.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbSlett.DockingControl = Nothing
        Me.pbSlett.Enabled = False
        Me.pbSlett.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSlett.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbSlett.Location = New System.Drawing.Point(345, 15)
        Me.pbSlett.Name = "pbSlett"
        Me.pbSlett.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbSlett.Size = New System.Drawing.Size(75, 23)
        Me.pbSlett.TabIndex = 19
        Me.pbSlett.Text = "&Slett"
        Me.pbSlett.UseVisualStyleBackColor = False
        Me.pbSlett.Visible = False
        '
        'SosKontOpt
        '
        Me.SosKontOpt.BackColor = System.Drawing.Color.Transparent
        Me.SosKontOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.SosKontOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SosKontOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SosKontOpt.Location = New System.Drawing.Point(25, 99)
        Me.SosKontOpt.Name = "SosKontOpt"
        Me.SosKontOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SosKontOpt.Size = New System.Drawing.Size(110, 20)
        Me.SosKontOpt.TabIndex = 5
        Me.SosKontOpt.TabStop = True
        Me.SosKontOpt.Text = "Sosialkontor"
        Me.SosKontOpt.UseVisualStyleBackColor = False
        '
        'TrKontOpt
        '
        Me.TrKontOpt.BackColor = System.Drawing.Color.Transparent
        Me.TrKontOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.TrKontOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrKontOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TrKontOpt.Location = New System.Drawing.Point(25, 73)
        Me.TrKontOpt.Name = "TrKontOpt"
        Me.TrKontOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TrKontOpt.Size = New System.Drawing.Size(110, 20)
        Me.TrKontOpt.TabIndex = 3
        Me.TrKontOpt.TabStop = True
        Me.TrKontOpt.Text = "Trygdekontor"
        Me.TrKontOpt.UseVisualStyleBackColor = False
        '
        'PasOpt
        '
        Me.PasOpt.BackColor = System.Drawing.Color.Transparent
        Me.PasOpt.Checked = True
        Me.PasOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasOpt.Location = New System.Drawing.Point(25, 21)
        Me.PasOpt.Name = "PasOpt"
        Me.PasOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasOpt.Size = New System.Drawing.Size(121, 20)
        Me.PasOpt.TabIndex = 0
        Me.PasOpt.TabStop = True
        Me.PasOpt.Text = "Pasienten"
        Me.PasOpt.UseVisualStyleBackColor = False
        '
        'FSelskapOpt
        '
        Me.FSelskapOpt.BackColor = System.Drawing.Color.Transparent
        Me.FSelskapOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FSelskapOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FSelskapOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FSelskapOpt.Location = New System.Drawing.Point(25, 47)
        Me.FSelskapOpt.Name = "FSelskapOpt"
        Me.FSelskapOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FSelskapOpt.Size = New System.Drawing.Size(110, 20)
        Me.FSelskapOpt.TabIndex = 1
        Me.FSelskapOpt.TabStop = True
        Me.FSelskapOpt.Text = "Fors.selskap"
        Me.FSelskapOpt.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(857, 681)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 14
        Me.AvbrytPB.Text = "Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(776, 681)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 13
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(487, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(32, 14)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Navn"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(487, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(58, 14)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Adresse 1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BorderColor = System.Drawing.Color.Black
        Me.Label3.BorderWidth = 1
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(487, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Adresse 2"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(487, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Poststed"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lNavn
        '
        Me.lNavn.BorderColor = System.Drawing.Color.Black
        Me.lNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lNavn.BorderWidth = 1
        Me.lNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lNavn.Location = New System.Drawing.Point(563, 25)
        Me.lNavn.Name = "lNavn"
        Me.lNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lNavn.Size = New System.Drawing.Size(298, 19)
        Me.lNavn.TabIndex = 14
        '
        'lAdr1
        '
        Me.lAdr1.BorderColor = System.Drawing.Color.Black
        Me.lAdr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAdr1.BorderWidth = 1
        Me.lAdr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lAdr1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAdr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdr1.Location = New System.Drawing.Point(563, 45)
        Me.lAdr1.Name = "lAdr1"
        Me.lAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lAdr1.Size = New System.Drawing.Size(298, 19)
        Me.lAdr1.TabIndex = 13
        '
        'lAdr2
        '
        Me.lAdr2.BorderColor = System.Drawing.Color.Black
        Me.lAdr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAdr2.BorderWidth = 1
        Me.lAdr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lAdr2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAdr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdr2.Location = New System.Drawing.Point(563, 65)
        Me.lAdr2.Name = "lAdr2"
        Me.lAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lAdr2.Size = New System.Drawing.Size(298, 19)
        Me.lAdr2.TabIndex = 12
        '
        'lPostnr
        '
        Me.lPostnr.BorderColor = System.Drawing.Color.Black
        Me.lPostnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPostnr.BorderWidth = 1
        Me.lPostnr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPostnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPostnr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPostnr.Location = New System.Drawing.Point(563, 85)
        Me.lPostnr.Name = "lPostnr"
        Me.lPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPostnr.Size = New System.Drawing.Size(55, 19)
        Me.lPostnr.TabIndex = 11
        '
        'lPoststed
        '
        Me.lPoststed.BorderColor = System.Drawing.Color.Black
        Me.lPoststed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPoststed.BorderWidth = 1
        Me.lPoststed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPoststed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPoststed.Location = New System.Drawing.Point(624, 85)
        Me.lPoststed.Name = "lPoststed"
        Me.lPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPoststed.Size = New System.Drawing.Size(237, 19)
        Me.lPoststed.TabIndex = 10
        '
        'lblPrintOutHeader
        '
        Me.lblPrintOutHeader.BorderColor = System.Drawing.Color.Black
        Me.lblPrintOutHeader.BorderWidth = 1
        Me.lblPrintOutHeader.Location = New System.Drawing.Point(10, 495)
        Me.lblPrintOutHeader.Name = "lblPrintOutHeader"
        Me.lblPrintOutHeader.Size = New System.Drawing.Size(144, 16)
        Me.lblPrintOutHeader.TabIndex = 24
        Me.lblPrintOutHeader.Text = "Printout header"
        '
        'txtPrintOutHeader
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPrintOutHeader, True)
        Me.ErrorProvider.SetFieldType(Me.txtPrintOutHeader, OPUS.UI.General.FieldType.String)
        Me.txtPrintOutHeader.Location = New System.Drawing.Point(10, 510)
        Me.txtPrintOutHeader.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtPrintOutHeader, 50)
        Me.ErrorProvider.SetMinSize(Me.txtPrintOutHeader, 0)
        Me.txtPrintOutHeader.Name = "txtPrintOutHeader"
        Me.txtPrintOutHeader.Size = New System.Drawing.Size(445, 20)
        Me.txtPrintOutHeader.TabIndex = 8
        '
        'txtPrintOutText
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPrintOutText, True)
        Me.ErrorProvider.SetFieldType(Me.txtPrintOutText, OPUS.UI.General.FieldType.String)
        Me.txtPrintOutText.Location = New System.Drawing.Point(10, 550)
        Me.txtPrintOutText.MaxLength = 1000
        Me.ErrorProvider.SetMaxSize(Me.txtPrintOutText, 1000)
        Me.ErrorProvider.SetMinSize(Me.txtPrintOutText, 0)
        Me.txtPrintOutText.Multiline = True
        Me.txtPrintOutText.Name = "txtPrintOutText"
        Me.txtPrintOutText.Size = New System.Drawing.Size(445, 119)
        Me.txtPrintOutText.TabIndex = 9
        '
        'lblPrintOutText
        '
        Me.lblPrintOutText.BorderColor = System.Drawing.Color.Black
        Me.lblPrintOutText.BorderWidth = 1
        Me.lblPrintOutText.Location = New System.Drawing.Point(10, 535)
        Me.lblPrintOutText.Name = "lblPrintOutText"
        Me.lblPrintOutText.Size = New System.Drawing.Size(144, 16)
        Me.lblPrintOutText.TabIndex = 26
        Me.lblPrintOutText.Text = "Printout text"
        '
        'txtNotes
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtNotes, True)
        Me.ErrorProvider.SetFieldType(Me.txtNotes, OPUS.UI.General.FieldType.String)
        Me.txtNotes.Location = New System.Drawing.Point(487, 510)
        Me.ErrorProvider.SetMaxSize(Me.txtNotes, 1000)
        Me.ErrorProvider.SetMinSize(Me.txtNotes, 0)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(445, 152)
        Me.txtNotes.TabIndex = 10
        '
        'lblNotes
        '
        Me.lblNotes.BorderColor = System.Drawing.Color.Black
        Me.lblNotes.BorderWidth = 1
        Me.lblNotes.Location = New System.Drawing.Point(490, 495)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(144, 16)
        Me.lblNotes.TabIndex = 28
        Me.lblNotes.Text = "Notes"
        '
        'panelSweInsuranceStartValue
        '
        Me.panelSweInsuranceStartValue.BackColor = System.Drawing.Color.Transparent
        Me.panelSweInsuranceStartValue.Controls.Add(Me.lblInsuranceStartValue2)
        Me.panelSweInsuranceStartValue.Controls.Add(Me.txtInsuranceStartValue1)
        Me.panelSweInsuranceStartValue.Controls.Add(Me.txtInsuranceStartValue2)
        Me.panelSweInsuranceStartValue.Controls.Add(Me.lblInsuranceStartValue1)
        Me.panelSweInsuranceStartValue.Location = New System.Drawing.Point(563, 112)
        Me.panelSweInsuranceStartValue.Name = "panelSweInsuranceStartValue"
        Me.panelSweInsuranceStartValue.Size = New System.Drawing.Size(298, 28)
        Me.panelSweInsuranceStartValue.TabIndex = 34
        Me.panelSweInsuranceStartValue.Visible = False
        '
        'lblInsuranceStartValue2
        '
        Me.lblInsuranceStartValue2.BorderColor = System.Drawing.Color.Black
        Me.lblInsuranceStartValue2.BorderWidth = 1
        Me.lblInsuranceStartValue2.Location = New System.Drawing.Point(202, 7)
        Me.lblInsuranceStartValue2.Name = "lblInsuranceStartValue2"
        Me.lblInsuranceStartValue2.Size = New System.Drawing.Size(32, 16)
        Me.lblInsuranceStartValue2.TabIndex = 37
        Me.lblInsuranceStartValue2.Text = "+65"
        '
        'txtInsuranceStartValue1
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtInsuranceStartValue1, True)
        Me.ErrorProvider.SetFieldType(Me.txtInsuranceStartValue1, OPUS.UI.General.FieldType.String)
        Me.txtInsuranceStartValue1.Location = New System.Drawing.Point(138, 4)
        Me.txtInsuranceStartValue1.MaxLength = 8
        Me.ErrorProvider.SetMaxSize(Me.txtInsuranceStartValue1, 50)
        Me.ErrorProvider.SetMinSize(Me.txtInsuranceStartValue1, 0)
        Me.txtInsuranceStartValue1.Name = "txtInsuranceStartValue1"
        Me.txtInsuranceStartValue1.Size = New System.Drawing.Size(50, 20)
        Me.txtInsuranceStartValue1.TabIndex = 36
        Me.txtInsuranceStartValue1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInsuranceStartValue2
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtInsuranceStartValue2, True)
        Me.ErrorProvider.SetFieldType(Me.txtInsuranceStartValue2, OPUS.UI.General.FieldType.String)
        Me.txtInsuranceStartValue2.Location = New System.Drawing.Point(237, 4)
        Me.txtInsuranceStartValue2.MaxLength = 8
        Me.ErrorProvider.SetMaxSize(Me.txtInsuranceStartValue2, 50)
        Me.ErrorProvider.SetMinSize(Me.txtInsuranceStartValue2, 0)
        Me.txtInsuranceStartValue2.Name = "txtInsuranceStartValue2"
        Me.txtInsuranceStartValue2.Size = New System.Drawing.Size(50, 20)
        Me.txtInsuranceStartValue2.TabIndex = 35
        Me.txtInsuranceStartValue2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInsuranceStartValue1
        '
        Me.lblInsuranceStartValue1.BorderColor = System.Drawing.Color.Black
        Me.lblInsuranceStartValue1.BorderWidth = 1
        Me.lblInsuranceStartValue1.Location = New System.Drawing.Point(10, 7)
        Me.lblInsuranceStartValue1.Name = "lblInsuranceStartValue1"
        Me.lblInsuranceStartValue1.Size = New System.Drawing.Size(128, 16)
        Me.lblInsuranceStartValue1.TabIndex = 34
        Me.lblInsuranceStartValue1.Text = "Ingående karens  Normal"
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEdit.BackColor = System.Drawing.Color.Transparent
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.DockingControl = Nothing
        Me.cmdEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(695, 681)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmdEdit.TabIndex = 12
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'TDBGrid
        '
        Me.TDBGrid.AllowUpdate = False
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(10, 176)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(924, 299)
        Me.TDBGrid.TabIndex = 7
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'cmdTVR2008
        '
        Me.cmdTVR2008.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTVR2008.BackColor = System.Drawing.Color.Transparent
        Me.cmdTVR2008.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTVR2008.DockingControl = Nothing
        Me.cmdTVR2008.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTVR2008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTVR2008.Location = New System.Drawing.Point(581, 681)
        Me.cmdTVR2008.Name = "cmdTVR2008"
        Me.cmdTVR2008.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTVR2008.Size = New System.Drawing.Size(90, 23)
        Me.cmdTVR2008.TabIndex = 35
        Me.cmdTVR2008.Text = "Validera mot FK"
        Me.cmdTVR2008.UseVisualStyleBackColor = False
        Me.cmdTVR2008.Visible = False
        '
        'cmdGetTexts
        '
        Me.cmdGetTexts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGetTexts.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetTexts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetTexts.DockingControl = Nothing
        Me.cmdGetTexts.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetTexts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetTexts.Location = New System.Drawing.Point(380, 681)
        Me.cmdGetTexts.Name = "cmdGetTexts"
        Me.cmdGetTexts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetTexts.Size = New System.Drawing.Size(75, 23)
        Me.cmdGetTexts.TabIndex = 36
        Me.cmdGetTexts.Text = "Hent &Tekster"
        Me.cmdGetTexts.UseVisualStyleBackColor = False
        '
        'Kostnadsoverslag
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(944, 714)
        Me.Controls.Add(Me.cmdGetTexts)
        Me.Controls.Add(Me.cmdTVR2008)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.panelSweInsuranceStartValue)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtPrintOutText)
        Me.Controls.Add(Me.lblPrintOutText)
        Me.Controls.Add(Me.txtPrintOutHeader)
        Me.Controls.Add(Me.lblPrintOutHeader)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.chkJr)
        Me.Controls.Add(Me.chkATB1)
        Me.Controls.Add(Me.chkATB2)
        Me.Controls.Add(Me.chkHighcostResetflag)
        Me.Controls.Add(Me.lblPlannedTreatmentDate)
        Me.Controls.Add(Me.dtpPlannedTreatmentDate)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lNavn)
        Me.Controls.Add(Me.lAdr1)
        Me.Controls.Add(Me.lAdr2)
        Me.Controls.Add(Me.lPostnr)
        Me.Controls.Add(Me.lPoststed)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(250, 442)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Kostnadsoverslag"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kostnadsoverslag"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.panelSweInsuranceStartValue.ResumeLayout(False)
        Me.panelSweInsuranceStartValue.PerformLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
