Partial Class frmAbonn
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbonn))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Frame1 = New OPUS.UI.General.OpusGroupBox
		Me.optClinic = New OPUS.UI.General.OpusRadioButton
		Me.optCompany = New OPUS.UI.General.OpusRadioButton
		Me.optProvider = New OPUS.UI.General.OpusRadioButton
		Me.cboContractRisk = New OPUS.UI.General.OpusComboBox
		Me.cboRisiko = New OPUS.UI.General.OpusComboBox
		Me.chkContractRisk = New OPUS.UI.General.OpusCheckBox
		Me.chkRisiko = New OPUS.UI.General.OpusCheckBox
		Me.chkPas = New OPUS.UI.General.OpusCheckBox
		Me.chkAktiv = New OPUS.UI.General.OpusCheckBox
		Me.chkForf = New OPUS.UI.General.OpusCheckBox
		Me.chkDato = New OPUS.UI.General.OpusCheckBox
		Me.chkAvsAb = New OPUS.UI.General.OpusCheckBox
		Me.cmdOK = New OPUS.UI.General.OpusButton
		Me.dtmAb0 = New OPUS.UI.General.OpusDateTimePicker
		Me.dtmAb1 = New OPUS.UI.General.OpusDateTimePicker
		Me.dtmPas0 = New OPUS.UI.General.OpusDateTimePicker
		Me.dtmPas1 = New OPUS.UI.General.OpusDateTimePicker
		Me.SSTab = New OPUS.UI.General.OpusTabControl
		Me._SSTab_TabPage0 = New System.Windows.Forms.TabPage
		Me._img_0 = New OPUS.UI.General.OpusButton
		Me._cmdPrint_0 = New OPUS.UI.General.OpusButton
		Me.cmdFaktur = New OPUS.UI.General.OpusButton
		Me.TDBGridPas = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.chkSSN = New OPUS.UI.General.OpusCheckBox
		Me._SSTab_TabPage1 = New System.Windows.Forms.TabPage
		Me._img_1 = New OPUS.UI.General.OpusButton
		Me._cmdPrint_1 = New OPUS.UI.General.OpusButton
		Me.lPoststed = New OPUS.UI.General.OpusLabel
		Me.lPostnr = New OPUS.UI.General.OpusLabel
		Me.lAdr2 = New OPUS.UI.General.OpusLabel
		Me.lAdr1 = New OPUS.UI.General.OpusLabel
		Me.lNavn = New OPUS.UI.General.OpusLabel
		Me.lblPoststed = New OPUS.UI.General.OpusLabel
		Me.lblAdresse2 = New OPUS.UI.General.OpusLabel
		Me.lblAdresse1 = New OPUS.UI.General.OpusLabel
		Me.lblNavn = New OPUS.UI.General.OpusLabel
		Me.lFdato = New OPUS.UI.General.OpusLabel
		Me.lblFdato = New OPUS.UI.General.OpusLabel
		Me.lblPasient = New OPUS.UI.General.OpusLabel
		Me.cmdSelect = New OPUS.UI.General.OpusButton
		Me.TDBGridJr = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.frAb = New OPUS.UI.General.OpusPanel
		Me.lFrom = New OPUS.UI.General.OpusLabel
		Me.lTom = New OPUS.UI.General.OpusLabel
		Me.Line1 = New OPUS.UI.General.OpusLabel
		Me.lblGilltig = New OPUS.UI.General.OpusLabel
		Me.lblAbon = New OPUS.UI.General.OpusLabel
		Me.lblAvtBel = New OPUS.UI.General.OpusLabel
		Me.lAvtBel = New OPUS.UI.General.OpusLabel
		Me.lblWorker = New OPUS.UI.General.OpusLabel
		Me.lWorker = New OPUS.UI.General.OpusLabel
		Me.txtPID = New OPUS.UI.General.OpusTextBox
		Me.cmdPrint = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.img = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.SSTab.SuspendLayout()
		Me._SSTab_TabPage0.SuspendLayout()
		CType(Me.TDBGridPas, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab_TabPage1.SuspendLayout()
		CType(Me.TDBGridJr, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frAb.SuspendLayout()
		CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.img, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.cboContractRisk)
		Me.Frame1.Controls.Add(Me.optClinic)
		Me.Frame1.Controls.Add(Me.optCompany)
		Me.Frame1.Controls.Add(Me.optProvider)
		Me.Frame1.Controls.Add(Me.cboRisiko)
		Me.Frame1.Controls.Add(Me.chkContractRisk)
		Me.Frame1.Controls.Add(Me.chkRisiko)
		Me.Frame1.Controls.Add(Me.chkPas)
		Me.Frame1.Controls.Add(Me.chkAktiv)
		Me.Frame1.Controls.Add(Me.chkForf)
		Me.Frame1.Controls.Add(Me.chkDato)
		Me.Frame1.Controls.Add(Me.chkAvsAb)
		Me.Frame1.Controls.Add(Me.cmdOK)
		Me.Frame1.Controls.Add(Me.dtmAb0)
		Me.Frame1.Controls.Add(Me.dtmAb1)
		Me.Frame1.Controls.Add(Me.dtmPas0)
		Me.Frame1.Controls.Add(Me.dtmPas1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 4)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(765, 109)
		Me.Frame1.TabIndex = 14
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Sök vilkor"
		'
		'optClinic
		'
		Me.optClinic.BackColor = System.Drawing.Color.Transparent
		Me.optClinic.Cursor = System.Windows.Forms.Cursors.Default
		Me.optClinic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optClinic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optClinic.Location = New System.Drawing.Point(6, 88)
		Me.optClinic.Name = "optClinic"
		Me.optClinic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optClinic.Size = New System.Drawing.Size(106, 17)
		Me.optClinic.TabIndex = 8
		Me.optClinic.TabStop = True
		Me.optClinic.Text = "Tot.klinikk"
		Me.optClinic.UseVisualStyleBackColor = False
		'
		'optCompany
		'
		Me.optCompany.BackColor = System.Drawing.Color.Transparent
		Me.optCompany.Checked = True
		Me.optCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCompany.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCompany.Location = New System.Drawing.Point(6, 72)
		Me.optCompany.Name = "optCompany"
		Me.optCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCompany.Size = New System.Drawing.Size(106, 17)
		Me.optCompany.TabIndex = 7
		Me.optCompany.TabStop = True
		Me.optCompany.Text = "Pr. firma"
		Me.optCompany.UseVisualStyleBackColor = False
		'
		'optProvider
		'
		Me.optProvider.BackColor = System.Drawing.Color.Transparent
		Me.optProvider.Cursor = System.Windows.Forms.Cursors.Default
		Me.optProvider.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optProvider.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optProvider.Location = New System.Drawing.Point(6, 56)
		Me.optProvider.Name = "optProvider"
		Me.optProvider.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optProvider.Size = New System.Drawing.Size(106, 17)
		Me.optProvider.TabIndex = 6
		Me.optProvider.TabStop = True
		Me.optProvider.Text = "Pr. behandler"
		Me.optProvider.UseVisualStyleBackColor = False
		'
		'cboContractRisk
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboContractRisk, True)
		Me.cboContractRisk.BackColor = System.Drawing.SystemColors.Window
		Me.cboContractRisk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboContractRisk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboContractRisk, OPUS.UI.General.FieldType.CHAR)
		Me.cboContractRisk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboContractRisk.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboContractRisk.IntegralHeight = False
		Me.cboContractRisk.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
		Me.cboContractRisk.Location = New System.Drawing.Point(684, 42)
		Me.ErrorProvider.SetMaxSize(Me.cboContractRisk, 0)
		Me.ErrorProvider.SetMinSize(Me.cboContractRisk, 0)
		Me.cboContractRisk.Name = "cboContractRisk"
		Me.cboContractRisk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboContractRisk.Size = New System.Drawing.Size(75, 22)
		Me.cboContractRisk.TabIndex = 13
		Me.cboContractRisk.Visible = False
		'
		'cboRisiko
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboRisiko, True)
		Me.cboRisiko.BackColor = System.Drawing.SystemColors.Window
		Me.cboRisiko.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRisiko.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboRisiko, OPUS.UI.General.FieldType.CHAR)
		Me.cboRisiko.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboRisiko.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRisiko.IntegralHeight = False
		Me.cboRisiko.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
		Me.cboRisiko.Location = New System.Drawing.Point(684, 14)
		Me.ErrorProvider.SetMaxSize(Me.cboRisiko, 0)
		Me.ErrorProvider.SetMinSize(Me.cboRisiko, 0)
		Me.cboRisiko.Name = "cboRisiko"
		Me.cboRisiko.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboRisiko.Size = New System.Drawing.Size(75, 22)
		Me.cboRisiko.TabIndex = 13
		Me.cboRisiko.Visible = False
		'
		'chkContractRisk
		'
		Me.chkContractRisk.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkContractRisk.DockingControl = Nothing
		Me.chkContractRisk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkContractRisk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkContractRisk.Location = New System.Drawing.Point(587, 45)
		Me.chkContractRisk.Name = "chkContractRisk"
		Me.chkContractRisk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkContractRisk.Size = New System.Drawing.Size(106, 17)
		Me.chkContractRisk.TabIndex = 12
		Me.chkContractRisk.Text = "Abo. Riskgrupp"
		Me.chkContractRisk.UseVisualStyleBackColor = False
		Me.chkContractRisk.Visible = False
		'
		'chkRisiko
		'
		Me.chkRisiko.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRisiko.DockingControl = Nothing
		Me.chkRisiko.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRisiko.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRisiko.Location = New System.Drawing.Point(587, 17)
		Me.chkRisiko.Name = "chkRisiko"
		Me.chkRisiko.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRisiko.Size = New System.Drawing.Size(88, 17)
		Me.chkRisiko.TabIndex = 12
		Me.chkRisiko.Text = "Riskgrupp"
		Me.chkRisiko.UseVisualStyleBackColor = False
		'
		'chkPas
		'
		Me.chkPas.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPas.DockingControl = Nothing
		Me.chkPas.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPas.Location = New System.Drawing.Point(6, 37)
		Me.chkPas.Name = "chkPas"
		Me.chkPas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPas.Size = New System.Drawing.Size(199, 17)
		Me.chkPas.TabIndex = 3
		Me.chkPas.Text = "Patienter födda mellan..."
		Me.chkPas.UseVisualStyleBackColor = False
		'
		'chkAktiv
		'
		Me.chkAktiv.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAktiv.DockingControl = Nothing
		Me.chkAktiv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAktiv.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAktiv.Location = New System.Drawing.Point(428, 57)
		Me.chkAktiv.Name = "chkAktiv"
		Me.chkAktiv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAktiv.Size = New System.Drawing.Size(141, 17)
		Me.chkAktiv.TabIndex = 11
		Me.chkAktiv.Text = "Aktiva abonnemang"
		Me.chkAktiv.UseVisualStyleBackColor = False
		'
		'chkForf
		'
		Me.chkForf.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkForf.DockingControl = Nothing
		Me.chkForf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkForf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkForf.Location = New System.Drawing.Point(428, 37)
		Me.chkForf.Name = "chkForf"
		Me.chkForf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkForf.Size = New System.Drawing.Size(144, 17)
		Me.chkForf.TabIndex = 10
		Me.chkForf.Text = "Förfallna abonnemang"
		Me.chkForf.UseVisualStyleBackColor = False
		'
		'chkDato
		'
		Me.chkDato.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDato.DockingControl = Nothing
		Me.chkDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDato.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDato.Location = New System.Drawing.Point(6, 17)
		Me.chkDato.Name = "chkDato"
		Me.chkDato.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDato.Size = New System.Drawing.Size(199, 17)
		Me.chkDato.TabIndex = 0
		Me.chkDato.Text = "Abonnemang tecknade, f.o.m./t.o.m:"
		Me.chkDato.UseVisualStyleBackColor = False
		'
		'chkAvsAb
		'
		Me.chkAvsAb.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAvsAb.DockingControl = Nothing
		Me.chkAvsAb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAvsAb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAvsAb.Location = New System.Drawing.Point(428, 17)
		Me.chkAvsAb.Name = "chkAvsAb"
		Me.chkAvsAb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAvsAb.Size = New System.Drawing.Size(183, 17)
		Me.chkAvsAb.TabIndex = 9
		Me.chkAvsAb.Text = "Avslutade abonnemang"
		Me.chkAvsAb.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DockingControl = Nothing
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(682, 78)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(75, 23)
		Me.cmdOK.TabIndex = 14
		Me.cmdOK.Text = "Sök"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'dtmAb0
		'
		Me.dtmAb0.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.dtmAb0.Location = New System.Drawing.Point(206, 14)
		Me.dtmAb0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.dtmAb0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.dtmAb0.Name = "dtmAb0"
		Me.dtmAb0.Size = New System.Drawing.Size(83, 20)
		Me.dtmAb0.TabIndex = 1
		'
		'dtmAb1
		'
		Me.dtmAb1.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.dtmAb1.Location = New System.Drawing.Point(295, 14)
		Me.dtmAb1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.dtmAb1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.dtmAb1.Name = "dtmAb1"
		Me.dtmAb1.Size = New System.Drawing.Size(83, 20)
		Me.dtmAb1.TabIndex = 2
		'
		'dtmPas0
		'
		Me.dtmPas0.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.dtmPas0.Location = New System.Drawing.Point(206, 34)
		Me.dtmPas0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.dtmPas0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.dtmPas0.Name = "dtmPas0"
		Me.dtmPas0.Size = New System.Drawing.Size(83, 20)
		Me.dtmPas0.TabIndex = 4
		'
		'dtmPas1
		'
		Me.dtmPas1.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.dtmPas1.Location = New System.Drawing.Point(295, 34)
		Me.dtmPas1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.dtmPas1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.dtmPas1.Name = "dtmPas1"
		Me.dtmPas1.Size = New System.Drawing.Size(83, 20)
		Me.dtmPas1.TabIndex = 5
		'
		'SSTab
		'
		Me.SSTab.Controls.Add(Me._SSTab_TabPage0)
		Me.SSTab.Controls.Add(Me._SSTab_TabPage1)
		Me.SSTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab.ItemSize = New System.Drawing.Size(380, 18)
		Me.SSTab.Location = New System.Drawing.Point(4, 120)
		Me.SSTab.Name = "SSTab"
		Me.SSTab.SelectedIndex = 1
		Me.SSTab.Size = New System.Drawing.Size(765, 380)
		Me.SSTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
		Me.SSTab.TabIndex = 15
		'
		'_SSTab_TabPage0
		'
		Me._SSTab_TabPage0.BackColor = System.Drawing.Color.Transparent
		Me._SSTab_TabPage0.Controls.Add(Me._img_0)
		Me._SSTab_TabPage0.Controls.Add(Me._cmdPrint_0)
		Me._SSTab_TabPage0.Controls.Add(Me.cmdFaktur)
		Me._SSTab_TabPage0.Controls.Add(Me.TDBGridPas)
		Me._SSTab_TabPage0.Controls.Add(Me.chkSSN)
		Me._SSTab_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage0.Name = "_SSTab_TabPage0"
		Me._SSTab_TabPage0.Size = New System.Drawing.Size(757, 354)
		Me._SSTab_TabPage0.TabIndex = 0
		Me._SSTab_TabPage0.Text = "Tab 0"
		Me._SSTab_TabPage0.UseVisualStyleBackColor = True
		'
		'_img_0
		'
		Me._img_0.BackColor = System.Drawing.Color.Transparent
		Me._img_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._img_0.DockingControl = Nothing
		Me._img_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._img_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._img_0.Image = CType(resources.GetObject("_img_0.Image"), System.Drawing.Image)
		Me._img_0.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleCenter
		Me.img.SetIndex(Me._img_0, CType(0, Short))
		Me._img_0.Location = New System.Drawing.Point(616, 322)
		Me._img_0.Name = "_img_0"
		Me._img_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._img_0.Size = New System.Drawing.Size(24, 23)
		Me._img_0.TabIndex = 18
		Me._img_0.UseVisualStyleBackColor = False
		'
		'_cmdPrint_0
		'
		Me._cmdPrint_0.BackColor = System.Drawing.Color.Transparent
		Me._cmdPrint_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdPrint_0.DockingControl = Nothing
		Me._cmdPrint_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdPrint_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdPrint_0.Image = CType(resources.GetObject("_cmdPrint_0.Image"), System.Drawing.Image)
		Me._cmdPrint_0.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleCenter
		Me.cmdPrint.SetIndex(Me._cmdPrint_0, CType(0, Short))
		Me._cmdPrint_0.Location = New System.Drawing.Point(646, 322)
		Me._cmdPrint_0.Name = "_cmdPrint_0"
		Me._cmdPrint_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdPrint_0.Size = New System.Drawing.Size(24, 23)
		Me._cmdPrint_0.TabIndex = 19
		Me._cmdPrint_0.UseVisualStyleBackColor = False
		'
		'cmdFaktur
		'
		Me.cmdFaktur.BackColor = System.Drawing.Color.Transparent
		Me.cmdFaktur.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFaktur.DockingControl = Nothing
		Me.cmdFaktur.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFaktur.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFaktur.Location = New System.Drawing.Point(676, 322)
		Me.cmdFaktur.Name = "cmdFaktur"
		Me.cmdFaktur.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFaktur.Size = New System.Drawing.Size(75, 23)
		Me.cmdFaktur.TabIndex = 20
		Me.cmdFaktur.Text = "Fakturera"
		Me.cmdFaktur.UseVisualStyleBackColor = False
		'
		'TDBGridPas
		'
		Me.TDBGridPas.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGridPas.Images.Add(CType(resources.GetObject("TDBGridPas.Images"), System.Drawing.Image))
		Me.TDBGridPas.Location = New System.Drawing.Point(12, 10)
		Me.TDBGridPas.Name = "TDBGridPas"
		Me.TDBGridPas.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGridPas.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGridPas.PreviewInfo.ZoomFactor = 75
		Me.TDBGridPas.PrintInfo.PageSettings = CType(resources.GetObject("TDBGridPas.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGridPas.Size = New System.Drawing.Size(739, 306)
		Me.TDBGridPas.TabIndex = 16
		Me.TDBGridPas.PropBag = resources.GetString("TDBGridPas.PropBag")
		'
		'chkSSN
		'
		Me.chkSSN.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSSN.DockingControl = Nothing
		Me.chkSSN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSSN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSSN.Location = New System.Drawing.Point(490, 326)
		Me.chkSSN.Name = "chkSSN"
		Me.chkSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSSN.Size = New System.Drawing.Size(117, 17)
		Me.chkSSN.TabIndex = 17
		Me.chkSSN.Text = "Pers nr på faktura"
		Me.chkSSN.UseVisualStyleBackColor = False
		Me.chkSSN.Visible = False
		'
		'_SSTab_TabPage1
		'
		Me._SSTab_TabPage1.BackColor = System.Drawing.Color.Transparent
		Me._SSTab_TabPage1.Controls.Add(Me._img_1)
		Me._SSTab_TabPage1.Controls.Add(Me._cmdPrint_1)
		Me._SSTab_TabPage1.Controls.Add(Me.lPoststed)
		Me._SSTab_TabPage1.Controls.Add(Me.lPostnr)
		Me._SSTab_TabPage1.Controls.Add(Me.lAdr2)
		Me._SSTab_TabPage1.Controls.Add(Me.lAdr1)
		Me._SSTab_TabPage1.Controls.Add(Me.lNavn)
		Me._SSTab_TabPage1.Controls.Add(Me.lblPoststed)
		Me._SSTab_TabPage1.Controls.Add(Me.lblAdresse2)
		Me._SSTab_TabPage1.Controls.Add(Me.lblAdresse1)
		Me._SSTab_TabPage1.Controls.Add(Me.lblNavn)
		Me._SSTab_TabPage1.Controls.Add(Me.lFdato)
		Me._SSTab_TabPage1.Controls.Add(Me.lblFdato)
		Me._SSTab_TabPage1.Controls.Add(Me.lblPasient)
		Me._SSTab_TabPage1.Controls.Add(Me.cmdSelect)
		Me._SSTab_TabPage1.Controls.Add(Me.TDBGridJr)
		Me._SSTab_TabPage1.Controls.Add(Me.frAb)
		Me._SSTab_TabPage1.Controls.Add(Me.txtPID)
		Me._SSTab_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage1.Name = "_SSTab_TabPage1"
		Me._SSTab_TabPage1.Size = New System.Drawing.Size(757, 354)
		Me._SSTab_TabPage1.TabIndex = 1
		Me._SSTab_TabPage1.Text = "Tab 1"
		Me._SSTab_TabPage1.UseVisualStyleBackColor = True
		'
		'_img_1
		'
		Me._img_1.BackColor = System.Drawing.Color.Transparent
		Me._img_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._img_1.DockingControl = Nothing
		Me._img_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._img_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._img_1.Image = CType(resources.GetObject("_img_1.Image"), System.Drawing.Image)
		Me._img_1.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleCenter
		Me.img.SetIndex(Me._img_1, CType(1, Short))
		Me._img_1.Location = New System.Drawing.Point(594, 98)
		Me._img_1.Name = "_img_1"
		Me._img_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._img_1.Size = New System.Drawing.Size(24, 23)
		Me._img_1.TabIndex = 22
		Me._img_1.UseVisualStyleBackColor = False
		'
		'_cmdPrint_1
		'
		Me._cmdPrint_1.BackColor = System.Drawing.Color.Transparent
		Me._cmdPrint_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdPrint_1.DockingControl = Nothing
		Me._cmdPrint_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdPrint_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdPrint_1.Image = CType(resources.GetObject("_cmdPrint_1.Image"), System.Drawing.Image)
		Me._cmdPrint_1.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleCenter
		Me.cmdPrint.SetIndex(Me._cmdPrint_1, CType(1, Short))
		Me._cmdPrint_1.Location = New System.Drawing.Point(624, 97)
		Me._cmdPrint_1.Name = "_cmdPrint_1"
		Me._cmdPrint_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdPrint_1.Size = New System.Drawing.Size(24, 23)
		Me._cmdPrint_1.TabIndex = 23
		Me._cmdPrint_1.UseVisualStyleBackColor = False
		'
		'lPoststed
		'
		Me.lPoststed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lPoststed.Cursor = System.Windows.Forms.Cursors.Default
		Me.lPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lPoststed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lPoststed.Location = New System.Drawing.Point(107, 106)
		Me.lPoststed.Name = "lPoststed"
		Me.lPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lPoststed.Size = New System.Drawing.Size(149, 19)
		Me.lPoststed.TabIndex = 2
		'
		'lPostnr
		'
		Me.lPostnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lPostnr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lPostnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lPostnr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lPostnr.Location = New System.Drawing.Point(64, 106)
		Me.lPostnr.Name = "lPostnr"
		Me.lPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lPostnr.Size = New System.Drawing.Size(43, 19)
		Me.lPostnr.TabIndex = 3
		'
		'lAdr2
		'
		Me.lAdr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lAdr2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lAdr2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lAdr2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lAdr2.Location = New System.Drawing.Point(64, 86)
		Me.lAdr2.Name = "lAdr2"
		Me.lAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lAdr2.Size = New System.Drawing.Size(192, 19)
		Me.lAdr2.TabIndex = 4
		'
		'lAdr1
		'
		Me.lAdr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lAdr1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lAdr1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lAdr1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lAdr1.Location = New System.Drawing.Point(64, 66)
		Me.lAdr1.Name = "lAdr1"
		Me.lAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lAdr1.Size = New System.Drawing.Size(192, 19)
		Me.lAdr1.TabIndex = 5
		'
		'lNavn
		'
		Me.lNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lNavn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lNavn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lNavn.Location = New System.Drawing.Point(64, 46)
		Me.lNavn.Name = "lNavn"
		Me.lNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lNavn.Size = New System.Drawing.Size(192, 19)
		Me.lNavn.TabIndex = 6
		'
		'lblPoststed
		'
		Me.lblPoststed.AutoSize = True
		Me.lblPoststed.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPoststed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPoststed.Location = New System.Drawing.Point(13, 107)
		Me.lblPoststed.Name = "lblPoststed"
		Me.lblPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPoststed.Size = New System.Drawing.Size(49, 14)
		Me.lblPoststed.TabIndex = 7
		Me.lblPoststed.Text = "Poststed"
		'
		'lblAdresse2
		'
		Me.lblAdresse2.AutoSize = True
		Me.lblAdresse2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAdresse2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAdresse2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAdresse2.Location = New System.Drawing.Point(4, 87)
		Me.lblAdresse2.Name = "lblAdresse2"
		Me.lblAdresse2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAdresse2.Size = New System.Drawing.Size(58, 14)
		Me.lblAdresse2.TabIndex = 8
		Me.lblAdresse2.Text = "Adresse 2"
		'
		'lblAdresse1
		'
		Me.lblAdresse1.AutoSize = True
		Me.lblAdresse1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAdresse1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAdresse1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAdresse1.Location = New System.Drawing.Point(4, 68)
		Me.lblAdresse1.Name = "lblAdresse1"
		Me.lblAdresse1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAdresse1.Size = New System.Drawing.Size(58, 14)
		Me.lblAdresse1.TabIndex = 9
		Me.lblAdresse1.Text = "Adresse 1"
		'
		'lblNavn
		'
		Me.lblNavn.AutoSize = True
		Me.lblNavn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNavn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNavn.Location = New System.Drawing.Point(30, 48)
		Me.lblNavn.Name = "lblNavn"
		Me.lblNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNavn.Size = New System.Drawing.Size(32, 14)
		Me.lblNavn.TabIndex = 10
		Me.lblNavn.Text = "Navn"
		'
		'lFdato
		'
		Me.lFdato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lFdato.Cursor = System.Windows.Forms.Cursors.Default
		Me.lFdato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lFdato.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lFdato.Location = New System.Drawing.Point(64, 26)
		Me.lFdato.Name = "lFdato"
		Me.lFdato.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lFdato.Size = New System.Drawing.Size(192, 19)
		Me.lFdato.TabIndex = 11
		'
		'lblFdato
		'
		Me.lblFdato.AutoSize = True
		Me.lblFdato.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFdato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFdato.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFdato.Location = New System.Drawing.Point(8, 28)
		Me.lblFdato.Name = "lblFdato"
		Me.lblFdato.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFdato.Size = New System.Drawing.Size(53, 14)
		Me.lblFdato.TabIndex = 12
		Me.lblFdato.Text = "Personnr."
		'
		'lblPasient
		'
		Me.lblPasient.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasient.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasient.Location = New System.Drawing.Point(11, 6)
		Me.lblPasient.Name = "lblPasient"
		Me.lblPasient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasient.Size = New System.Drawing.Size(143, 17)
		Me.lblPasient.TabIndex = 13
		Me.lblPasient.Text = "Pasient"
		'
		'cmdSelect
		'
		Me.cmdSelect.BackColor = System.Drawing.Color.Transparent
		Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelect.DockingControl = Nothing
		Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelect.Location = New System.Drawing.Point(654, 97)
		Me.cmdSelect.Name = "cmdSelect"
		Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelect.Size = New System.Drawing.Size(91, 23)
		Me.cmdSelect.TabIndex = 24
		Me.cmdSelect.Text = "Välj patient"
		Me.cmdSelect.UseVisualStyleBackColor = False
		'
		'TDBGridJr
		'
		Me.TDBGridJr.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGridJr.Images.Add(CType(resources.GetObject("TDBGridJr.Images"), System.Drawing.Image))
		Me.TDBGridJr.Location = New System.Drawing.Point(8, 133)
		Me.TDBGridJr.Name = "TDBGridJr"
		Me.TDBGridJr.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGridJr.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGridJr.PreviewInfo.ZoomFactor = 75
		Me.TDBGridJr.PrintInfo.PageSettings = CType(resources.GetObject("TDBGridJr.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGridJr.Size = New System.Drawing.Size(737, 212)
		Me.TDBGridJr.TabIndex = 21
		Me.TDBGridJr.PropBag = resources.GetString("TDBGridJr.PropBag")
		'
		'frAb
		'
		Me.frAb.BackColor = System.Drawing.Color.Transparent
		Me.frAb.Controls.Add(Me.lFrom)
		Me.frAb.Controls.Add(Me.lTom)
		Me.frAb.Controls.Add(Me.Line1)
		Me.frAb.Controls.Add(Me.lblGilltig)
		Me.frAb.Controls.Add(Me.lblAbon)
		Me.frAb.Controls.Add(Me.lblAvtBel)
		Me.frAb.Controls.Add(Me.lAvtBel)
		Me.frAb.Controls.Add(Me.lblWorker)
		Me.frAb.Controls.Add(Me.lWorker)
		Me.frAb.Cursor = System.Windows.Forms.Cursors.Default
		Me.frAb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frAb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frAb.Location = New System.Drawing.Point(269, 7)
		Me.frAb.Name = "frAb"
		Me.frAb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frAb.Size = New System.Drawing.Size(266, 91)
		Me.frAb.TabIndex = 33
		Me.frAb.Text = "Abonnemang"
		'
		'lFrom
		'
		Me.lFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lFrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lFrom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lFrom.Location = New System.Drawing.Point(68, 20)
		Me.lFrom.Name = "lFrom"
		Me.lFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lFrom.Size = New System.Drawing.Size(70, 19)
		Me.lFrom.TabIndex = 41
		'
		'lTom
		'
		Me.lTom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lTom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lTom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lTom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lTom.Location = New System.Drawing.Point(154, 20)
		Me.lTom.Name = "lTom"
		Me.lTom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lTom.Size = New System.Drawing.Size(70, 19)
		Me.lTom.TabIndex = 40
		'
		'Line1
		'
		Me.Line1.Location = New System.Drawing.Point(144, 30)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(6, 1)
		Me.Line1.TabIndex = 42
		'
		'lblGilltig
		'
		Me.lblGilltig.AutoSize = True
		Me.lblGilltig.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGilltig.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGilltig.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGilltig.Location = New System.Drawing.Point(4, 21)
		Me.lblGilltig.Name = "lblGilltig"
		Me.lblGilltig.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGilltig.Size = New System.Drawing.Size(62, 14)
		Me.lblGilltig.TabIndex = 39
		Me.lblGilltig.Text = "Giltighetstid"
		'
		'lblAbon
		'
		Me.lblAbon.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAbon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAbon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAbon.Location = New System.Drawing.Point(3, 2)
		Me.lblAbon.Name = "lblAbon"
		Me.lblAbon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAbon.Size = New System.Drawing.Size(143, 17)
		Me.lblAbon.TabIndex = 38
		Me.lblAbon.Text = "Abonnemang"
		'
		'lblAvtBel
		'
		Me.lblAvtBel.AutoSize = True
		Me.lblAvtBel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAvtBel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAvtBel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAvtBel.Location = New System.Drawing.Point(14, 41)
		Me.lblAvtBel.Name = "lblAvtBel"
		Me.lblAvtBel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAvtBel.Size = New System.Drawing.Size(52, 14)
		Me.lblAvtBel.TabIndex = 37
		Me.lblAvtBel.Text = "Avtal bel."
		'
		'lAvtBel
		'
		Me.lAvtBel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lAvtBel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lAvtBel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lAvtBel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lAvtBel.Location = New System.Drawing.Point(68, 40)
		Me.lAvtBel.Name = "lAvtBel"
		Me.lAvtBel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lAvtBel.Size = New System.Drawing.Size(70, 19)
		Me.lAvtBel.TabIndex = 36
		'
		'lblWorker
		'
		Me.lblWorker.AutoSize = True
		Me.lblWorker.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWorker.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWorker.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWorker.Location = New System.Drawing.Point(5, 61)
		Me.lblWorker.Name = "lblWorker"
		Me.lblWorker.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWorker.Size = New System.Drawing.Size(61, 14)
		Me.lblWorker.TabIndex = 35
		Me.lblWorker.Text = "Vårdgivare"
		'
		'lWorker
		'
		Me.lWorker.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lWorker.Cursor = System.Windows.Forms.Cursors.Default
		Me.lWorker.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lWorker.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lWorker.Location = New System.Drawing.Point(68, 60)
		Me.lWorker.Name = "lWorker"
		Me.lWorker.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lWorker.Size = New System.Drawing.Size(192, 19)
		Me.lWorker.TabIndex = 34
		'
		'txtPID
		'
		Me.txtPID.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPID, True)
		Me.txtPID.BackColor = System.Drawing.SystemColors.Window
		Me.txtPID.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPID, OPUS.UI.General.FieldType.CHAR)
		Me.txtPID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPID.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPID.Location = New System.Drawing.Point(655, 98)
		Me.txtPID.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtPID, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPID, 0)
		Me.txtPID.Name = "txtPID"
		Me.txtPID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPID.Size = New System.Drawing.Size(81, 20)
		Me.txtPID.TabIndex = 27
		Me.txtPID.Visible = False
		'
		'frmAbonn
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(775, 509)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.SSTab)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmAbonn"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Abonnemang"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.SSTab.ResumeLayout(False)
		Me._SSTab_TabPage0.ResumeLayout(False)
		CType(Me.TDBGridPas, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab_TabPage1.ResumeLayout(False)
		Me._SSTab_TabPage1.PerformLayout()
		CType(Me.TDBGridJr, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frAb.ResumeLayout(False)
		Me.frAb.PerformLayout()
		CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.img, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
