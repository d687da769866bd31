<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHenvList
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents _optOption_5 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optOption_4 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optOption_3 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optOption_2 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optOption_1 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optOption_0 As OPUS.UI.General.OpusRadioButton
	Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
	Public WithEvents VelgPB As OPUS.UI.General.OpusButton
	Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Public WithEvents _pic_11 As OPUS.UI.General.OpusPanel
	Public WithEvents cmdExport As OPUS.UI.General.OpusButton
	Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
	Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Public WithEvents optOption As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Private WithEvents groupBox1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents chkBoxRegDate As OPUS.UI.General.OpusCheckBox
	Public WithEvents cboDato1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents cboDato0 As OPUS.UI.General.OpusDateTimePicker
	Private WithEvents optProvider As OPUS.UI.General.OpusRadioButton
	Private WithEvents optBusiness As OPUS.UI.General.OpusRadioButton
	Private WithEvents cboEmployee As OPUS.UI.General.OpusComboBox
	Friend WithEvents cmnuRightclick As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mListRemissOpenInCTakt As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mListRemissShowStatus As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mListRemissGetFHP As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mListRemissReprint As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents cboBusiness As OPUS.UI.General.OpusComboBox
    Friend WithEvents txtRemittansCount As System.Windows.Forms.TextBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents _optOption_6 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents rbHygienistRemittal As OPUS.UI.General.OpusRadioButton
    Friend WithEvents cboBehClinic As OPUS.UI.General.OpusComboBox
    Public WithEvents cmdSettings As OPUS.UI.General.OpusButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHenvList))
		Me.Frame3 = New OPUS.UI.General.OpusGroupBox()
		Me.rbHygienistRemittal = New OPUS.UI.General.OpusRadioButton()
		Me._optOption_6 = New OPUS.UI.General.OpusRadioButton()
		Me.groupBox1 = New OPUS.UI.General.OpusGroupBox()
		Me.cboBehClinic = New OPUS.UI.General.OpusComboBox()
		Me.chkBoxRegDate = New OPUS.UI.General.OpusCheckBox()
		Me.cboDato1 = New OPUS.UI.General.OpusDateTimePicker()
		Me.cboDato0 = New OPUS.UI.General.OpusDateTimePicker()
		Me.optProvider = New OPUS.UI.General.OpusRadioButton()
		Me.optBusiness = New OPUS.UI.General.OpusRadioButton()
		Me.cboEmployee = New OPUS.UI.General.OpusComboBox()
		Me.cboBusiness = New OPUS.UI.General.OpusComboBox()
		Me._optOption_5 = New OPUS.UI.General.OpusRadioButton()
		Me._optOption_4 = New OPUS.UI.General.OpusRadioButton()
		Me._optOption_3 = New OPUS.UI.General.OpusRadioButton()
		Me._optOption_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optOption_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optOption_0 = New OPUS.UI.General.OpusRadioButton()
		Me._pic_11 = New OPUS.UI.General.OpusPanel()
		Me.cmdSettings = New OPUS.UI.General.OpusButton()
		Me.txtRemittansCount = New System.Windows.Forms.TextBox()
		Me.lblCount = New System.Windows.Forms.Label()
		Me.cmdExport = New OPUS.UI.General.OpusButton()
		Me.cmdPrint = New OPUS.UI.General.OpusButton()
		Me.VelgPB = New OPUS.UI.General.OpusButton()
		Me.AvbrytPB = New OPUS.UI.General.OpusButton()
		Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.optOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.cmnuRightclick = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mListRemissOpenInCTakt = New System.Windows.Forms.ToolStripMenuItem()
		Me.mListRemissGetFHP = New System.Windows.Forms.ToolStripMenuItem()
		Me.mListRemissReprint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mListRemissShowStatus = New System.Windows.Forms.ToolStripMenuItem()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame3.SuspendLayout()
		Me.groupBox1.SuspendLayout()
		Me._pic_11.SuspendLayout()
		CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optOption, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.cmnuRightclick.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame3
		'
		Me.Frame3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Frame3.Controls.Add(Me.rbHygienistRemittal)
		Me.Frame3.Controls.Add(Me._optOption_6)
		Me.Frame3.Controls.Add(Me.groupBox1)
		Me.Frame3.Controls.Add(Me._optOption_5)
		Me.Frame3.Controls.Add(Me._optOption_4)
		Me.Frame3.Controls.Add(Me._optOption_3)
		Me.Frame3.Controls.Add(Me._optOption_2)
		Me.Frame3.Controls.Add(Me._optOption_1)
		Me.Frame3.Controls.Add(Me._optOption_0)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(3, 0)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(1122, 131)
		Me.Frame3.TabIndex = 14
		Me.Frame3.TabStop = False
		'
		'rbHygienistRemittal
		'
		Me.rbHygienistRemittal.AutoSize = True
		Me.optOption.SetIndex(Me.rbHygienistRemittal, CType(7, Short))
		Me.rbHygienistRemittal.Location = New System.Drawing.Point(944, 107)
		Me.rbHygienistRemittal.Name = "rbHygienistRemittal"
		Me.rbHygienistRemittal.Size = New System.Drawing.Size(106, 18)
		Me.rbHygienistRemittal.TabIndex = 14
		Me.rbHygienistRemittal.TabStop = True
		Me.rbHygienistRemittal.Text = "Hygienist remittal"
		Me.rbHygienistRemittal.UseVisualStyleBackColor = True
		'
		'_optOption_6
		'
		Me._optOption_6.BackColor = System.Drawing.Color.Transparent
		Me._optOption_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_6, CType(6, Short))
		Me._optOption_6.Location = New System.Drawing.Point(810, 108)
		Me._optOption_6.Name = "_optOption_6"
		Me._optOption_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_6.Size = New System.Drawing.Size(132, 17)
		Me._optOption_6.TabIndex = 13
		Me._optOption_6.TabStop = True
		Me._optOption_6.Text = "Ortho. Treat. Cont."
		Me._optOption_6.UseVisualStyleBackColor = False
		'
		'groupBox1
		'
		Me.groupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.groupBox1.Controls.Add(Me.cboBehClinic)
		Me.groupBox1.Controls.Add(Me.chkBoxRegDate)
		Me.groupBox1.Controls.Add(Me.cboDato1)
		Me.groupBox1.Controls.Add(Me.cboDato0)
		Me.groupBox1.Controls.Add(Me.optProvider)
		Me.groupBox1.Controls.Add(Me.optBusiness)
		Me.groupBox1.Controls.Add(Me.cboEmployee)
		Me.groupBox1.Controls.Add(Me.cboBusiness)
		Me.groupBox1.Location = New System.Drawing.Point(6, 5)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(1110, 96)
		Me.groupBox1.TabIndex = 12
		Me.groupBox1.TabStop = False
		'
		'cboBehClinic
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboBehClinic, True)
		Me.cboBehClinic.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.cboBehClinic, OPUS.UI.General.FieldType.Text)
		Me.cboBehClinic.FormattingEnabled = True
		Me.cboBehClinic.IntegralHeight = False
		Me.cboBehClinic.Location = New System.Drawing.Point(97, 63)
		Me.ErrorProvider.SetMaxSize(Me.cboBehClinic, 0)
		Me.ErrorProvider.SetMinSize(Me.cboBehClinic, 0)
		Me.cboBehClinic.Name = "cboBehClinic"
		Me.cboBehClinic.Size = New System.Drawing.Size(276, 22)
		Me.cboBehClinic.TabIndex = 15
		'
		'chkBoxRegDate
		'
		Me.chkBoxRegDate.Checked = True
		Me.chkBoxRegDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBoxRegDate.DockingControl = Nothing
		Me.chkBoxRegDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBoxRegDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBoxRegDate.Location = New System.Drawing.Point(391, 16)
		Me.chkBoxRegDate.Name = "chkBoxRegDate"
		Me.chkBoxRegDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBoxRegDate.Size = New System.Drawing.Size(117, 17)
		Me.chkBoxRegDate.TabIndex = 4
		Me.chkBoxRegDate.Text = "Reg. f.o.m./t.o.m:"
		Me.chkBoxRegDate.UseVisualStyleBackColor = False
		'
		'cboDato1
		'
		Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato1.Location = New System.Drawing.Point(625, 11)
		Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.cboDato1.Name = "cboDato1"
		Me.cboDato1.Size = New System.Drawing.Size(88, 20)
		Me.cboDato1.TabIndex = 6
		'
		'cboDato0
		'
		Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato0.Location = New System.Drawing.Point(515, 11)
		Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.cboDato0.Name = "cboDato0"
		Me.cboDato0.Size = New System.Drawing.Size(88, 20)
		Me.cboDato0.TabIndex = 5
		'
		'optProvider
		'
		Me.optProvider.AutoSize = True
		Me.optProvider.Checked = True
		Me.optProvider.Location = New System.Drawing.Point(4, 38)
		Me.optProvider.Name = "optProvider"
		Me.optProvider.Size = New System.Drawing.Size(65, 18)
		Me.optProvider.TabIndex = 3
		Me.optProvider.TabStop = True
		Me.optProvider.Text = "Provider"
		Me.optProvider.UseVisualStyleBackColor = True
		'
		'optBusiness
		'
		Me.optBusiness.AutoSize = True
		Me.optBusiness.Location = New System.Drawing.Point(4, 14)
		Me.optBusiness.Name = "optBusiness"
		Me.optBusiness.Size = New System.Drawing.Size(70, 18)
		Me.optBusiness.TabIndex = 2
		Me.optBusiness.Text = "Business"
		Me.optBusiness.UseVisualStyleBackColor = True
		'
		'cboEmployee
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboEmployee, True)
		Me.ErrorProvider.SetFieldType(Me.cboEmployee, OPUS.UI.General.FieldType.Text)
		Me.cboEmployee.FormattingEnabled = True
		Me.cboEmployee.IntegralHeight = False
		Me.cboEmployee.Location = New System.Drawing.Point(97, 35)
		Me.ErrorProvider.SetMaxSize(Me.cboEmployee, 0)
		Me.ErrorProvider.SetMinSize(Me.cboEmployee, 0)
		Me.cboEmployee.Name = "cboEmployee"
		Me.cboEmployee.Size = New System.Drawing.Size(276, 22)
		Me.cboEmployee.TabIndex = 1
		'
		'cboBusiness
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboBusiness, True)
		Me.ErrorProvider.SetFieldType(Me.cboBusiness, OPUS.UI.General.FieldType.Text)
		Me.cboBusiness.FormattingEnabled = True
		Me.cboBusiness.IntegralHeight = False
		Me.cboBusiness.Location = New System.Drawing.Point(97, 11)
		Me.ErrorProvider.SetMaxSize(Me.cboBusiness, 0)
		Me.ErrorProvider.SetMinSize(Me.cboBusiness, 0)
		Me.cboBusiness.Name = "cboBusiness"
		Me.cboBusiness.Size = New System.Drawing.Size(276, 22)
		Me.cboBusiness.TabIndex = 0
		'
		'_optOption_5
		'
		Me._optOption_5.BackColor = System.Drawing.Color.Transparent
		Me._optOption_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_5, CType(5, Short))
		Me._optOption_5.Location = New System.Drawing.Point(676, 108)
		Me._optOption_5.Name = "_optOption_5"
		Me._optOption_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_5.Size = New System.Drawing.Size(132, 17)
		Me._optOption_5.TabIndex = 11
		Me._optOption_5.TabStop = True
		Me._optOption_5.Text = "Skickade förh.prövn. "
		Me._optOption_5.UseVisualStyleBackColor = False
		'
		'_optOption_4
		'
		Me._optOption_4.BackColor = System.Drawing.Color.Transparent
		Me._optOption_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_4, CType(4, Short))
		Me._optOption_4.Location = New System.Drawing.Point(542, 108)
		Me._optOption_4.Name = "_optOption_4"
		Me._optOption_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_4.Size = New System.Drawing.Size(132, 16)
		Me._optOption_4.TabIndex = 10
		Me._optOption_4.TabStop = True
		Me._optOption_4.Text = "Sendte tekn.sedler"
		Me._optOption_4.UseVisualStyleBackColor = False
		'
		'_optOption_3
		'
		Me._optOption_3.BackColor = System.Drawing.Color.Transparent
		Me._optOption_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_3, CType(3, Short))
		Me._optOption_3.Location = New System.Drawing.Point(408, 108)
		Me._optOption_3.Name = "_optOption_3"
		Me._optOption_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_3.Size = New System.Drawing.Size(132, 17)
		Me._optOption_3.TabIndex = 9
		Me._optOption_3.TabStop = True
		Me._optOption_3.Text = "Mottatte epikriser"
		Me._optOption_3.UseVisualStyleBackColor = False
		'
		'_optOption_2
		'
		Me._optOption_2.BackColor = System.Drawing.Color.Transparent
		Me._optOption_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_2, CType(2, Short))
		Me._optOption_2.Location = New System.Drawing.Point(274, 108)
		Me._optOption_2.Name = "_optOption_2"
		Me._optOption_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_2.Size = New System.Drawing.Size(132, 17)
		Me._optOption_2.TabIndex = 8
		Me._optOption_2.TabStop = True
		Me._optOption_2.Text = "Sendte epkriser"
		Me._optOption_2.UseVisualStyleBackColor = False
		'
		'_optOption_1
		'
		Me._optOption_1.BackColor = System.Drawing.Color.Transparent
		Me._optOption_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_1, CType(1, Short))
		Me._optOption_1.Location = New System.Drawing.Point(140, 108)
		Me._optOption_1.Name = "_optOption_1"
		Me._optOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_1.Size = New System.Drawing.Size(132, 17)
		Me._optOption_1.TabIndex = 7
		Me._optOption_1.TabStop = True
		Me._optOption_1.Text = "Mottatte henvisninger"
		Me._optOption_1.UseVisualStyleBackColor = False
		'
		'_optOption_0
		'
		Me._optOption_0.BackColor = System.Drawing.Color.Transparent
		Me._optOption_0.Checked = True
		Me._optOption_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOption_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOption_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOption.SetIndex(Me._optOption_0, CType(0, Short))
		Me._optOption_0.Location = New System.Drawing.Point(6, 108)
		Me._optOption_0.Name = "_optOption_0"
		Me._optOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOption_0.Size = New System.Drawing.Size(132, 17)
		Me._optOption_0.TabIndex = 6
		Me._optOption_0.TabStop = True
		Me._optOption_0.Text = "Sendte henvisninger"
		Me._optOption_0.UseVisualStyleBackColor = False
		'
		'_pic_11
		'
		Me._pic_11.BackColor = System.Drawing.Color.Transparent
		Me._pic_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._pic_11.Controls.Add(Me.cmdSettings)
		Me._pic_11.Controls.Add(Me.txtRemittansCount)
		Me._pic_11.Controls.Add(Me.lblCount)
		Me._pic_11.Controls.Add(Me.cmdExport)
		Me._pic_11.Controls.Add(Me.cmdPrint)
		Me._pic_11.Controls.Add(Me.VelgPB)
		Me._pic_11.Controls.Add(Me.AvbrytPB)
		Me._pic_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._pic_11.Dock = System.Windows.Forms.DockStyle.Bottom
		Me._pic_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pic_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._pic_11.Location = New System.Drawing.Point(0, 456)
		Me._pic_11.Name = "_pic_11"
		Me._pic_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pic_11.Size = New System.Drawing.Size(1132, 35)
		Me._pic_11.TabIndex = 0
		Me._pic_11.TabStop = True
		'
		'cmdSettings
		'
		Me.cmdSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdSettings.BackColor = System.Drawing.Color.Transparent
		Me.cmdSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSettings.DockingControl = Nothing
		Me.cmdSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSettings.Image = My.Resources.Settings
		Me.cmdSettings.Location = New System.Drawing.Point(4, 4)
		Me.cmdSettings.Name = "cmdSettings"
		Me.cmdSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSettings.Size = New System.Drawing.Size(23, 23)
		Me.cmdSettings.TabIndex = 24
		Me.cmdSettings.UseVisualStyleBackColor = False
		'
		'txtRemittansCount
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtRemittansCount, True)
		Me.ErrorProvider.SetFieldType(Me.txtRemittansCount, OPUS.UI.General.FieldType.Text)
		Me.txtRemittansCount.Location = New System.Drawing.Point(104, 8)
		Me.ErrorProvider.SetMaxSize(Me.txtRemittansCount, 0)
		Me.ErrorProvider.SetMinSize(Me.txtRemittansCount, 0)
		Me.txtRemittansCount.Name = "txtRemittansCount"
		Me.txtRemittansCount.ReadOnly = True
		Me.txtRemittansCount.Size = New System.Drawing.Size(75, 20)
		Me.txtRemittansCount.TabIndex = 18
		Me.txtRemittansCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblCount
		'
		Me.lblCount.AutoSize = True
		Me.lblCount.Location = New System.Drawing.Point(38, 11)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.Size = New System.Drawing.Size(43, 14)
		Me.lblCount.TabIndex = 17
		Me.lblCount.Text = "Count:"
		'
		'cmdExport
		'
		Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdExport.BackColor = System.Drawing.Color.Transparent
		Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExport.DockingControl = Nothing
		Me.cmdExport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExport.Image = My.Resources.Excel
		Me.cmdExport.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageOnly
		Me.cmdExport.Location = New System.Drawing.Point(908, 5)
		Me.cmdExport.Name = "cmdExport"
		Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExport.Size = New System.Drawing.Size(24, 23)
		Me.cmdExport.TabIndex = 13
		Me.cmdExport.UseVisualStyleBackColor = False
		'
		'cmdPrint
		'
		Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.DockingControl = Nothing
		Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Image = My.Resources.Print
		Me.cmdPrint.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageOnly
		Me.cmdPrint.Location = New System.Drawing.Point(938, 5)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(24, 23)
		Me.cmdPrint.TabIndex = 14
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'VelgPB
		'
		Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.VelgPB.BackColor = System.Drawing.Color.Transparent
		Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.VelgPB.DockingControl = Nothing
		Me.VelgPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VelgPB.Location = New System.Drawing.Point(968, 5)
		Me.VelgPB.Name = "VelgPB"
		Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VelgPB.Size = New System.Drawing.Size(75, 23)
		Me.VelgPB.TabIndex = 15
		Me.VelgPB.Text = "&Velg"
		Me.VelgPB.UseVisualStyleBackColor = False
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
		Me.AvbrytPB.Location = New System.Drawing.Point(1046, 5)
		Me.AvbrytPB.Name = "AvbrytPB"
		Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
		Me.AvbrytPB.TabIndex = 16
		Me.AvbrytPB.Text = "&Lukk"
		Me.AvbrytPB.UseVisualStyleBackColor = False
		'
		'TDBGrid
		'
		Me.TDBGrid.AllowUpdate = False
		Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TDBGrid.BackColor = System.Drawing.SystemColors.Control
		Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
		Me.TDBGrid.Location = New System.Drawing.Point(3, 137)
		Me.TDBGrid.Name = "TDBGrid"
		Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
		Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGrid.Size = New System.Drawing.Size(1122, 313)
		Me.TDBGrid.TabIndex = 12
		Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
		'
		'cmnuRightclick
		'
		Me.cmnuRightclick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mListRemissOpenInCTakt, Me.mListRemissGetFHP, Me.mListRemissReprint, Me.mListRemissShowStatus})
		Me.cmnuRightclick.Name = "cmnuRightclick"
		Me.cmnuRightclick.Size = New System.Drawing.Size(207, 92)
		'
		'mListRemissOpenInCTakt
		'
		Me.mListRemissOpenInCTakt.Name = "mListRemissOpenInCTakt"
		Me.mListRemissOpenInCTakt.Size = New System.Drawing.Size(206, 22)
		Me.mListRemissOpenInCTakt.Text = "Öppna ärendet i C-takt Link"
		'
		'mListRemissGetFHP
		'
		Me.mListRemissGetFHP.Name = "mListRemissGetFHP"
		Me.mListRemissGetFHP.Size = New System.Drawing.Size(206, 22)
		Me.mListRemissGetFHP.Text = "Hämta förhandsprövning"
		'
		'mListRemissReprint
		'
		Me.mListRemissReprint.Name = "mListRemissReprint"
		Me.mListRemissReprint.Size = New System.Drawing.Size(206, 22)
		Me.mListRemissReprint.Text = "Återutskrift"
		'
		'mListRemissShowStatus
		'
		Me.mListRemissShowStatus.Name = "mListRemissShowStatus"
		Me.mListRemissShowStatus.Size = New System.Drawing.Size(206, 22)
		Me.mListRemissShowStatus.Text = "Visa status och historik"
		'
		'frmHenvList
		'
		Me.AcceptButton = Me.VelgPB
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.AvbrytPB
		Me.ClientSize = New System.Drawing.Size(1132, 491)
		Me.Controls.Add(Me._pic_11)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.TDBGrid)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmHenvList"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Liste over henvisninger"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.groupBox1.ResumeLayout(False)
		Me.groupBox1.PerformLayout()
		Me._pic_11.ResumeLayout(False)
		Me._pic_11.PerformLayout()
		CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optOption, System.ComponentModel.ISupportInitialize).EndInit()
		Me.cmnuRightclick.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
