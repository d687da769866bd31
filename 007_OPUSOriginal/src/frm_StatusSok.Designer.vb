<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_StatusSok
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents lblCountPatients As System.Windows.Forms.Label
	Public WithEvents Picture1 As System.Windows.Forms.Panel
	Public WithEvents optLastName As System.Windows.Forms.RadioButton
	Public WithEvents optRegistrationDate As System.Windows.Forms.RadioButton
	Public WithEvents gbSortBy As System.Windows.Forms.GroupBox
	Public WithEvents cboBehUtvalg As System.Windows.Forms.ComboBox
	Public WithEvents lblChooseGroup As System.Windows.Forms.Label
	Public WithEvents gbTreater As System.Windows.Forms.GroupBox
	Public WithEvents cboAnsBehUtvalg As System.Windows.Forms.ComboBox
	Public WithEvents lblChooseTreater As System.Windows.Forms.Label
	Public WithEvents gbResponsibleTreater As System.Windows.Forms.GroupBox
  Public WithEvents cmdSearch As Button
  Public WithEvents cboBehGruppe As System.Windows.Forms.ComboBox
	Public WithEvents cboKull As System.Windows.Forms.ComboBox
	Public WithEvents cboStatus As System.Windows.Forms.ComboBox
	Public WithEvents lblUseGroup As System.Windows.Forms.Label
	Public WithEvents lblBirthYear As System.Windows.Forms.Label
	Public WithEvents lblStatus As System.Windows.Forms.Label
	Public WithEvents gbSearchCriterions As System.Windows.Forms.GroupBox
	Public WithEvents chkRecall As System.Windows.Forms.CheckBox
	Public WithEvents gbRecall As System.Windows.Forms.GroupBox
	Public WithEvents cboUGruppe3 As System.Windows.Forms.ComboBox
	Public WithEvents cboUGruppe2 As System.Windows.Forms.ComboBox
	Public WithEvents cboUGruppe As System.Windows.Forms.ComboBox
	Public WithEvents cboHGruppe As System.Windows.Forms.ComboBox
	Public WithEvents lblSubGroup3 As System.Windows.Forms.Label
	Public WithEvents lblSubGroup2 As System.Windows.Forms.Label
	Public WithEvents lblSubGroup1 As System.Windows.Forms.Label
	Public WithEvents lblHeadGroup As System.Windows.Forms.Label
	Public WithEvents gbTreatmentgroup As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents optSorter As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Friend WithEvents cboRecallDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboBeh As OPUS.UI.General.OpusComboBoxWithHorizontalScroll
    Public WithEvents cboAnsBeh As OPUS.UI.General.OpusComboBoxWithHorizontalScroll
    Friend WithEvents grpQueueDate As GroupBox
    Friend WithEvents dtpQueueDateEnd As DateTimePicker
    Friend WithEvents dtpQueueDateStart As DateTimePicker
    Public WithEvents chkQueueDate As CheckBox
    Private WithEvents cmdExcel As OPUS.UI.General.OpusButton
    Public WithEvents cmdSettings As OPUS.UI.General.OpusButton
    Friend WithEvents chkAddressProtection As OPUS.UI.General.OpusCheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_StatusSok))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.cmdSettings = New OPUS.UI.General.OpusButton()
        Me.cmdExcel = New OPUS.UI.General.OpusButton()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.lblCountPatients = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkAddressProtection = New OPUS.UI.General.OpusCheckBox()
        Me.grpQueueDate = New System.Windows.Forms.GroupBox()
        Me.dtpQueueDateEnd = New System.Windows.Forms.DateTimePicker()
        Me.chkQueueDate = New System.Windows.Forms.CheckBox()
        Me.dtpQueueDateStart = New System.Windows.Forms.DateTimePicker()
        Me.gbSortBy = New System.Windows.Forms.GroupBox()
        Me.optLastName = New System.Windows.Forms.RadioButton()
        Me.optRegistrationDate = New System.Windows.Forms.RadioButton()
        Me.gbTreater = New System.Windows.Forms.GroupBox()
        Me.cboBeh = New OPUS.UI.General.OpusComboBoxWithHorizontalScroll()
        Me.cboBehUtvalg = New System.Windows.Forms.ComboBox()
        Me.lblChooseGroup = New System.Windows.Forms.Label()
        Me.gbResponsibleTreater = New System.Windows.Forms.GroupBox()
        Me.cboAnsBeh = New OPUS.UI.General.OpusComboBoxWithHorizontalScroll()
        Me.cboAnsBehUtvalg = New System.Windows.Forms.ComboBox()
        Me.lblChooseTreater = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.gbSearchCriterions = New System.Windows.Forms.GroupBox()
        Me.cboBehGruppe = New System.Windows.Forms.ComboBox()
        Me.cboKull = New System.Windows.Forms.ComboBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.lblUseGroup = New System.Windows.Forms.Label()
        Me.lblBirthYear = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.gbRecall = New System.Windows.Forms.GroupBox()
        Me.cboRecallDate = New OPUS.UI.General.OpusDateTimePicker()
        Me.chkRecall = New System.Windows.Forms.CheckBox()
        Me.gbTreatmentgroup = New System.Windows.Forms.GroupBox()
        Me.cboUGruppe3 = New System.Windows.Forms.ComboBox()
        Me.cboUGruppe2 = New System.Windows.Forms.ComboBox()
        Me.cboUGruppe = New System.Windows.Forms.ComboBox()
        Me.cboHGruppe = New System.Windows.Forms.ComboBox()
        Me.lblSubGroup3 = New System.Windows.Forms.Label()
        Me.lblSubGroup2 = New System.Windows.Forms.Label()
        Me.lblSubGroup1 = New System.Windows.Forms.Label()
        Me.lblHeadGroup = New System.Windows.Forms.Label()
        Me.optSorter = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.gridSearch = New System.Windows.Forms.DataGridView()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.grpQueueDate.SuspendLayout()
        Me.gbSortBy.SuspendLayout()
        Me.gbTreater.SuspendLayout()
        Me.gbResponsibleTreater.SuspendLayout()
        Me.gbSearchCriterions.SuspendLayout()
        Me.gbRecall.SuspendLayout()
        Me.gbTreatmentgroup.SuspendLayout()
        CType(Me.optSorter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.cmdSettings)
        Me.Picture1.Controls.Add(Me.cmdExcel)
        Me.Picture1.Controls.Add(Me.cmdClose)
        Me.Picture1.Controls.Add(Me.cmdPrint)
        Me.Picture1.Controls.Add(Me.lblCountPatients)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 404)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(1191, 28)
        Me.Picture1.TabIndex = 26
        Me.Picture1.TabStop = True
        '
        'cmdSettings
        '
        Me.cmdSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSettings.BackColor = System.Drawing.Color.Transparent
        Me.cmdSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSettings.DockingControl = Nothing
        Me.cmdSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSettings.Image = My.Resources.Resources.Settings
        Me.cmdSettings.Location = New System.Drawing.Point(4, 1)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSettings.Size = New System.Drawing.Size(23, 23)
        Me.cmdSettings.TabIndex = 38
        Me.cmdSettings.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExcel.BackColor = System.Drawing.Color.Transparent
        Me.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcel.DockingControl = Nothing
        Me.cmdExcel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcel.Image = CType(resources.GetObject("cmdExcel.Image"), System.Drawing.Image)
        Me.cmdExcel.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.LeftTextAlign
        Me.cmdExcel.Location = New System.Drawing.Point(985, 1)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcel.Size = New System.Drawing.Size(24, 23)
        Me.cmdExcel.TabIndex = 37
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(1102, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 24)
        Me.cmdClose.TabIndex = 28
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(1015, 0)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 24)
        Me.cmdPrint.TabIndex = 27
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'lblCountPatients
        '
        Me.lblCountPatients.BackColor = System.Drawing.SystemColors.Control
        Me.lblCountPatients.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCountPatients.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountPatients.Location = New System.Drawing.Point(38, 6)
        Me.lblCountPatients.Name = "lblCountPatients"
        Me.lblCountPatients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountPatients.Size = New System.Drawing.Size(229, 17)
        Me.lblCountPatients.TabIndex = 32
        Me.lblCountPatients.Text = "Number of patients:"
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkAddressProtection)
        Me.Frame1.Controls.Add(Me.grpQueueDate)
        Me.Frame1.Controls.Add(Me.gbSortBy)
        Me.Frame1.Controls.Add(Me.gbTreater)
        Me.Frame1.Controls.Add(Me.gbResponsibleTreater)
        Me.Frame1.Controls.Add(Me.cmdSearch)
        Me.Frame1.Controls.Add(Me.gbSearchCriterions)
        Me.Frame1.Controls.Add(Me.gbRecall)
        Me.Frame1.Controls.Add(Me.gbTreatmentgroup)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(1185, 134)
        Me.Frame1.TabIndex = 13
        Me.Frame1.TabStop = False
        '
        'chkAddressProtection
        '
        Me.chkAddressProtection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAddressProtection.BackColor = System.Drawing.SystemColors.Control
        Me.chkAddressProtection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddressProtection.DockingControl = Nothing
        Me.chkAddressProtection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAddressProtection.Location = New System.Drawing.Point(753, 103)
        Me.chkAddressProtection.Name = "chkAddressProtection"
        Me.chkAddressProtection.Size = New System.Drawing.Size(125, 16)
        Me.chkAddressProtection.TabIndex = 160
        Me.chkAddressProtection.Text = "Address block"
        Me.chkAddressProtection.UseVisualStyleBackColor = False
        Me.chkAddressProtection.Visible = False
        '
        'grpQueueDate
        '
        Me.grpQueueDate.Controls.Add(Me.dtpQueueDateEnd)
        Me.grpQueueDate.Controls.Add(Me.chkQueueDate)
        Me.grpQueueDate.Controls.Add(Me.dtpQueueDateStart)
        Me.grpQueueDate.Location = New System.Drawing.Point(945, 8)
        Me.grpQueueDate.Name = "grpQueueDate"
        Me.grpQueueDate.Size = New System.Drawing.Size(236, 77)
        Me.grpQueueDate.TabIndex = 60
        Me.grpQueueDate.TabStop = False
        Me.grpQueueDate.Text = "Ködatum"
        Me.grpQueueDate.Visible = False
        '
        'dtpQueueDateEnd
        '
        Me.dtpQueueDateEnd.CustomFormat = "yyyy-MMM"
        Me.dtpQueueDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpQueueDateEnd.Location = New System.Drawing.Point(119, 46)
        Me.dtpQueueDateEnd.Name = "dtpQueueDateEnd"
        Me.dtpQueueDateEnd.Size = New System.Drawing.Size(109, 20)
        Me.dtpQueueDateEnd.TabIndex = 0
        Me.dtpQueueDateEnd.Value = New Date(2013, 1, 31, 0, 0, 0, 0)
        '
        'chkQueueDate
        '
        Me.chkQueueDate.BackColor = System.Drawing.SystemColors.Control
        Me.chkQueueDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQueueDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkQueueDate.Location = New System.Drawing.Point(6, 16)
        Me.chkQueueDate.Name = "chkQueueDate"
        Me.chkQueueDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQueueDate.Size = New System.Drawing.Size(122, 22)
        Me.chkQueueDate.TabIndex = 5
        Me.chkQueueDate.Text = "Ködatum Från - Till"
        Me.chkQueueDate.UseVisualStyleBackColor = False
        '
        'dtpQueueDateStart
        '
        Me.dtpQueueDateStart.CustomFormat = "yyyy-MMM"
        Me.dtpQueueDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpQueueDateStart.Location = New System.Drawing.Point(6, 46)
        Me.dtpQueueDateStart.Name = "dtpQueueDateStart"
        Me.dtpQueueDateStart.Size = New System.Drawing.Size(109, 20)
        Me.dtpQueueDateStart.TabIndex = 0
        Me.dtpQueueDateStart.Value = New Date(2013, 1, 1, 0, 0, 0, 0)
        '
        'gbSortBy
        '
        Me.gbSortBy.BackColor = System.Drawing.SystemColors.Control
        Me.gbSortBy.Controls.Add(Me.optLastName)
        Me.gbSortBy.Controls.Add(Me.optRegistrationDate)
        Me.gbSortBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbSortBy.Location = New System.Drawing.Point(539, 85)
        Me.gbSortBy.Name = "gbSortBy"
        Me.gbSortBy.Padding = New System.Windows.Forms.Padding(0)
        Me.gbSortBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbSortBy.Size = New System.Drawing.Size(200, 44)
        Me.gbSortBy.TabIndex = 29
        Me.gbSortBy.TabStop = False
        Me.gbSortBy.Text = "Sort by"
        '
        'optLastName
        '
        Me.optLastName.BackColor = System.Drawing.SystemColors.Control
        Me.optLastName.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSorter.SetIndex(Me.optLastName, CType(1, Short))
        Me.optLastName.Location = New System.Drawing.Point(108, 15)
        Me.optLastName.Name = "optLastName"
        Me.optLastName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLastName.Size = New System.Drawing.Size(91, 20)
        Me.optLastName.TabIndex = 31
        Me.optLastName.TabStop = True
        Me.optLastName.Text = "Lastname"
        Me.optLastName.UseVisualStyleBackColor = False
        '
        'optRegistrationDate
        '
        Me.optRegistrationDate.BackColor = System.Drawing.SystemColors.Control
        Me.optRegistrationDate.Checked = True
        Me.optRegistrationDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRegistrationDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSorter.SetIndex(Me.optRegistrationDate, CType(0, Short))
        Me.optRegistrationDate.Location = New System.Drawing.Point(8, 15)
        Me.optRegistrationDate.Name = "optRegistrationDate"
        Me.optRegistrationDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRegistrationDate.Size = New System.Drawing.Size(94, 20)
        Me.optRegistrationDate.TabIndex = 30
        Me.optRegistrationDate.TabStop = True
        Me.optRegistrationDate.Text = "Reg. date"
        Me.optRegistrationDate.UseVisualStyleBackColor = False
        '
        'gbTreater
        '
        Me.gbTreater.BackColor = System.Drawing.SystemColors.Control
        Me.gbTreater.Controls.Add(Me.cboBeh)
        Me.gbTreater.Controls.Add(Me.cboBehUtvalg)
        Me.gbTreater.Controls.Add(Me.lblChooseGroup)
        Me.gbTreater.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbTreater.Location = New System.Drawing.Point(539, 8)
        Me.gbTreater.Name = "gbTreater"
        Me.gbTreater.Padding = New System.Windows.Forms.Padding(0)
        Me.gbTreater.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbTreater.Size = New System.Drawing.Size(200, 77)
        Me.gbTreater.TabIndex = 24
        Me.gbTreater.TabStop = False
        Me.gbTreater.Text = "Treater"
        '
        'cboBeh
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBeh, True)
        Me.cboBeh.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBeh.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBeh.DropDownWidth = 300
        Me.ErrorProvider.SetFieldType(Me.cboBeh, OPUS.UI.General.FieldType.NotSet)
        Me.cboBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBeh.IntegralHeight = False
        Me.cboBeh.Location = New System.Drawing.Point(6, 49)
        Me.ErrorProvider.SetMaxSize(Me.cboBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBeh, 0)
        Me.cboBeh.Name = "cboBeh"
        Me.cboBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBeh.Size = New System.Drawing.Size(185, 21)
        Me.cboBeh.TabIndex = 26
        Me.cboBeh.Text = "cboBeh"
        '
        'cboBehUtvalg
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBehUtvalg, True)
        Me.cboBehUtvalg.BackColor = System.Drawing.SystemColors.Window
        Me.cboBehUtvalg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBehUtvalg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboBehUtvalg, OPUS.UI.General.FieldType.NotSet)
        Me.cboBehUtvalg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBehUtvalg.Location = New System.Drawing.Point(58, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboBehUtvalg, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBehUtvalg, 0)
        Me.cboBehUtvalg.Name = "cboBehUtvalg"
        Me.cboBehUtvalg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBehUtvalg.Size = New System.Drawing.Size(133, 21)
        Me.cboBehUtvalg.TabIndex = 7
        '
        'lblChooseGroup
        '
        Me.lblChooseGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblChooseGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChooseGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChooseGroup.Location = New System.Drawing.Point(3, 21)
        Me.lblChooseGroup.Name = "lblChooseGroup"
        Me.lblChooseGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChooseGroup.Size = New System.Drawing.Size(49, 17)
        Me.lblChooseGroup.TabIndex = 25
        Me.lblChooseGroup.Text = "Gruppe"
        '
        'gbResponsibleTreater
        '
        Me.gbResponsibleTreater.BackColor = System.Drawing.SystemColors.Control
        Me.gbResponsibleTreater.Controls.Add(Me.cboAnsBeh)
        Me.gbResponsibleTreater.Controls.Add(Me.cboAnsBehUtvalg)
        Me.gbResponsibleTreater.Controls.Add(Me.lblChooseTreater)
        Me.gbResponsibleTreater.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbResponsibleTreater.Location = New System.Drawing.Point(745, 8)
        Me.gbResponsibleTreater.Name = "gbResponsibleTreater"
        Me.gbResponsibleTreater.Padding = New System.Windows.Forms.Padding(0)
        Me.gbResponsibleTreater.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbResponsibleTreater.Size = New System.Drawing.Size(194, 77)
        Me.gbResponsibleTreater.TabIndex = 22
        Me.gbResponsibleTreater.TabStop = False
        Me.gbResponsibleTreater.Text = "Responsible Treater"
        '
        'cboAnsBeh
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAnsBeh, True)
        Me.cboAnsBeh.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAnsBeh.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAnsBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboAnsBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAnsBeh.DropDownWidth = 300
        Me.ErrorProvider.SetFieldType(Me.cboAnsBeh, OPUS.UI.General.FieldType.NotSet)
        Me.cboAnsBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAnsBeh.IntegralHeight = False
        Me.cboAnsBeh.Location = New System.Drawing.Point(8, 49)
        Me.ErrorProvider.SetMaxSize(Me.cboAnsBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAnsBeh, 0)
        Me.cboAnsBeh.Name = "cboAnsBeh"
        Me.cboAnsBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAnsBeh.Size = New System.Drawing.Size(181, 21)
        Me.cboAnsBeh.TabIndex = 25
        Me.cboAnsBeh.Text = "cboAnsBeh"
        '
        'cboAnsBehUtvalg
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAnsBehUtvalg, True)
        Me.cboAnsBehUtvalg.BackColor = System.Drawing.SystemColors.Window
        Me.cboAnsBehUtvalg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAnsBehUtvalg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboAnsBehUtvalg, OPUS.UI.General.FieldType.NotSet)
        Me.cboAnsBehUtvalg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAnsBehUtvalg.Location = New System.Drawing.Point(56, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboAnsBehUtvalg, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAnsBehUtvalg, 0)
        Me.cboAnsBehUtvalg.Name = "cboAnsBehUtvalg"
        Me.cboAnsBehUtvalg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAnsBehUtvalg.Size = New System.Drawing.Size(133, 21)
        Me.cboAnsBehUtvalg.TabIndex = 9
        Me.cboAnsBehUtvalg.Visible = False
        '
        'lblChooseTreater
        '
        Me.lblChooseTreater.BackColor = System.Drawing.SystemColors.Control
        Me.lblChooseTreater.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChooseTreater.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChooseTreater.Location = New System.Drawing.Point(5, 21)
        Me.lblChooseTreater.Name = "lblChooseTreater"
        Me.lblChooseTreater.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChooseTreater.Size = New System.Drawing.Size(49, 17)
        Me.lblChooseTreater.TabIndex = 23
        Me.lblChooseTreater.Text = "Utvalg"
        Me.lblChooseTreater.Visible = False
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Location = New System.Drawing.Point(1100, 105)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSearch.Size = New System.Drawing.Size(81, 25)
        Me.cmdSearch.TabIndex = 11
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'gbSearchCriterions
        '
        Me.gbSearchCriterions.BackColor = System.Drawing.SystemColors.Control
        Me.gbSearchCriterions.Controls.Add(Me.cboBehGruppe)
        Me.gbSearchCriterions.Controls.Add(Me.cboKull)
        Me.gbSearchCriterions.Controls.Add(Me.cboStatus)
        Me.gbSearchCriterions.Controls.Add(Me.lblUseGroup)
        Me.gbSearchCriterions.Controls.Add(Me.lblBirthYear)
        Me.gbSearchCriterions.Controls.Add(Me.lblStatus)
        Me.gbSearchCriterions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbSearchCriterions.Location = New System.Drawing.Point(8, 7)
        Me.gbSearchCriterions.Name = "gbSearchCriterions"
        Me.gbSearchCriterions.Padding = New System.Windows.Forms.Padding(0)
        Me.gbSearchCriterions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbSearchCriterions.Size = New System.Drawing.Size(385, 62)
        Me.gbSearchCriterions.TabIndex = 14
        Me.gbSearchCriterions.TabStop = False
        Me.gbSearchCriterions.Text = "Search Criterions "
        '
        'cboBehGruppe
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBehGruppe, True)
        Me.cboBehGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboBehGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBehGruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboBehGruppe, OPUS.UI.General.FieldType.NotSet)
        Me.cboBehGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBehGruppe.Location = New System.Drawing.Point(216, 32)
        Me.ErrorProvider.SetMaxSize(Me.cboBehGruppe, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBehGruppe, 0)
        Me.cboBehGruppe.Name = "cboBehGruppe"
        Me.cboBehGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBehGruppe.Size = New System.Drawing.Size(161, 21)
        Me.cboBehGruppe.TabIndex = 2
        '
        'cboKull
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboKull, True)
        Me.cboKull.BackColor = System.Drawing.SystemColors.Window
        Me.cboKull.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKull.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKull, OPUS.UI.General.FieldType.NotSet)
        Me.cboKull.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKull.Location = New System.Drawing.Point(136, 32)
        Me.ErrorProvider.SetMaxSize(Me.cboKull, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKull, 0)
        Me.cboKull.Name = "cboKull"
        Me.cboKull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKull.Size = New System.Drawing.Size(73, 21)
        Me.cboKull.TabIndex = 1
        '
        'cboStatus
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboStatus, True)
        Me.cboStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cboStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboStatus, OPUS.UI.General.FieldType.NotSet)
        Me.cboStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStatus.Location = New System.Drawing.Point(8, 32)
        Me.ErrorProvider.SetMaxSize(Me.cboStatus, 0)
        Me.ErrorProvider.SetMinSize(Me.cboStatus, 0)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStatus.Size = New System.Drawing.Size(121, 21)
        Me.cboStatus.TabIndex = 0
        '
        'lblUseGroup
        '
        Me.lblUseGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblUseGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUseGroup.Location = New System.Drawing.Point(216, 16)
        Me.lblUseGroup.Name = "lblUseGroup"
        Me.lblUseGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseGroup.Size = New System.Drawing.Size(161, 17)
        Me.lblUseGroup.TabIndex = 17
        Me.lblUseGroup.Text = "Use group"
        '
        'lblBirthYear
        '
        Me.lblBirthYear.BackColor = System.Drawing.SystemColors.Control
        Me.lblBirthYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBirthYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBirthYear.Location = New System.Drawing.Point(136, 16)
        Me.lblBirthYear.Name = "lblBirthYear"
        Me.lblBirthYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBirthYear.Size = New System.Drawing.Size(57, 17)
        Me.lblBirthYear.TabIndex = 16
        Me.lblBirthYear.Text = "Birthyear"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 16)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(81, 17)
        Me.lblStatus.TabIndex = 15
        Me.lblStatus.Text = "Status"
        '
        'gbRecall
        '
        Me.gbRecall.BackColor = System.Drawing.SystemColors.Control
        Me.gbRecall.Controls.Add(Me.cboRecallDate)
        Me.gbRecall.Controls.Add(Me.chkRecall)
        Me.gbRecall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbRecall.Location = New System.Drawing.Point(400, 7)
        Me.gbRecall.Name = "gbRecall"
        Me.gbRecall.Padding = New System.Windows.Forms.Padding(0)
        Me.gbRecall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbRecall.Size = New System.Drawing.Size(133, 62)
        Me.gbRecall.TabIndex = 21
        Me.gbRecall.TabStop = False
        Me.gbRecall.Text = "Recall"
        '
        'cboRecallDate
        '
        Me.cboRecallDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboRecallDate.Location = New System.Drawing.Point(8, 35)
        Me.cboRecallDate.Name = "cboRecallDate"
        Me.cboRecallDate.Size = New System.Drawing.Size(109, 20)
        Me.cboRecallDate.TabIndex = 6
        '
        'chkRecall
        '
        Me.chkRecall.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecall.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecall.Location = New System.Drawing.Point(8, 14)
        Me.chkRecall.Name = "chkRecall"
        Me.chkRecall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecall.Size = New System.Drawing.Size(122, 22)
        Me.chkRecall.TabIndex = 5
        Me.chkRecall.Text = "Recall til og med"
        Me.chkRecall.UseVisualStyleBackColor = False
        '
        'gbTreatmentgroup
        '
        Me.gbTreatmentgroup.BackColor = System.Drawing.SystemColors.Control
        Me.gbTreatmentgroup.Controls.Add(Me.cboUGruppe3)
        Me.gbTreatmentgroup.Controls.Add(Me.cboUGruppe2)
        Me.gbTreatmentgroup.Controls.Add(Me.cboUGruppe)
        Me.gbTreatmentgroup.Controls.Add(Me.cboHGruppe)
        Me.gbTreatmentgroup.Controls.Add(Me.lblSubGroup3)
        Me.gbTreatmentgroup.Controls.Add(Me.lblSubGroup2)
        Me.gbTreatmentgroup.Controls.Add(Me.lblSubGroup1)
        Me.gbTreatmentgroup.Controls.Add(Me.lblHeadGroup)
        Me.gbTreatmentgroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbTreatmentgroup.Location = New System.Drawing.Point(8, 69)
        Me.gbTreatmentgroup.Name = "gbTreatmentgroup"
        Me.gbTreatmentgroup.Padding = New System.Windows.Forms.Padding(0)
        Me.gbTreatmentgroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbTreatmentgroup.Size = New System.Drawing.Size(525, 60)
        Me.gbTreatmentgroup.TabIndex = 18
        Me.gbTreatmentgroup.TabStop = False
        Me.gbTreatmentgroup.Text = "Treatment group"
        '
        'cboUGruppe3
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUGruppe3, True)
        Me.cboUGruppe3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUGruppe3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUGruppe3.BackColor = System.Drawing.SystemColors.Window
        Me.cboUGruppe3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboUGruppe3, OPUS.UI.General.FieldType.NotSet)
        Me.cboUGruppe3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUGruppe3.Location = New System.Drawing.Point(344, 34)
        Me.ErrorProvider.SetMaxSize(Me.cboUGruppe3, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUGruppe3, 0)
        Me.cboUGruppe3.Name = "cboUGruppe3"
        Me.cboUGruppe3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUGruppe3.Size = New System.Drawing.Size(105, 21)
        Me.cboUGruppe3.TabIndex = 35
        '
        'cboUGruppe2
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUGruppe2, True)
        Me.cboUGruppe2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUGruppe2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUGruppe2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUGruppe2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboUGruppe2, OPUS.UI.General.FieldType.NotSet)
        Me.cboUGruppe2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUGruppe2.Location = New System.Drawing.Point(232, 34)
        Me.ErrorProvider.SetMaxSize(Me.cboUGruppe2, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUGruppe2, 0)
        Me.cboUGruppe2.Name = "cboUGruppe2"
        Me.cboUGruppe2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUGruppe2.Size = New System.Drawing.Size(105, 21)
        Me.cboUGruppe2.TabIndex = 33
        '
        'cboUGruppe
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUGruppe, True)
        Me.cboUGruppe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUGruppe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboUGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboUGruppe, OPUS.UI.General.FieldType.NotSet)
        Me.cboUGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUGruppe.Location = New System.Drawing.Point(120, 34)
        Me.ErrorProvider.SetMaxSize(Me.cboUGruppe, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUGruppe, 0)
        Me.cboUGruppe.Name = "cboUGruppe"
        Me.cboUGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUGruppe.Size = New System.Drawing.Size(105, 21)
        Me.cboUGruppe.TabIndex = 4
        '
        'cboHGruppe
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboHGruppe, True)
        Me.cboHGruppe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHGruppe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboHGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboHGruppe, OPUS.UI.General.FieldType.NotSet)
        Me.cboHGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHGruppe.Location = New System.Drawing.Point(8, 34)
        Me.ErrorProvider.SetMaxSize(Me.cboHGruppe, 0)
        Me.ErrorProvider.SetMinSize(Me.cboHGruppe, 0)
        Me.cboHGruppe.Name = "cboHGruppe"
        Me.cboHGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHGruppe.Size = New System.Drawing.Size(105, 21)
        Me.cboHGruppe.TabIndex = 3
        '
        'lblSubGroup3
        '
        Me.lblSubGroup3.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubGroup3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubGroup3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubGroup3.Location = New System.Drawing.Point(344, 17)
        Me.lblSubGroup3.Name = "lblSubGroup3"
        Me.lblSubGroup3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubGroup3.Size = New System.Drawing.Size(97, 17)
        Me.lblSubGroup3.TabIndex = 36
        Me.lblSubGroup3.Text = "Subgroup 3"
        '
        'lblSubGroup2
        '
        Me.lblSubGroup2.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubGroup2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubGroup2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubGroup2.Location = New System.Drawing.Point(232, 17)
        Me.lblSubGroup2.Name = "lblSubGroup2"
        Me.lblSubGroup2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubGroup2.Size = New System.Drawing.Size(97, 17)
        Me.lblSubGroup2.TabIndex = 34
        Me.lblSubGroup2.Text = "Subgroup 2"
        '
        'lblSubGroup1
        '
        Me.lblSubGroup1.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubGroup1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubGroup1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubGroup1.Location = New System.Drawing.Point(120, 17)
        Me.lblSubGroup1.Name = "lblSubGroup1"
        Me.lblSubGroup1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubGroup1.Size = New System.Drawing.Size(97, 17)
        Me.lblSubGroup1.TabIndex = 20
        Me.lblSubGroup1.Text = "Subgroup"
        '
        'lblHeadGroup
        '
        Me.lblHeadGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeadGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeadGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadGroup.Location = New System.Drawing.Point(8, 17)
        Me.lblHeadGroup.Name = "lblHeadGroup"
        Me.lblHeadGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeadGroup.Size = New System.Drawing.Size(97, 17)
        Me.lblHeadGroup.TabIndex = 19
        Me.lblHeadGroup.Text = "Head group"
        '
        'gridSearch
        '
        Me.gridSearch.AllowUserToAddRows = False
        Me.gridSearch.AllowUserToDeleteRows = False
        Me.gridSearch.AllowUserToOrderColumns = True
        Me.gridSearch.AllowUserToResizeColumns = False
        Me.gridSearch.AllowUserToResizeRows = False
        Me.gridSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridSearch.Location = New System.Drawing.Point(4, 140)
        Me.gridSearch.Name = "gridSearch"
        Me.gridSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridSearch.Size = New System.Drawing.Size(1187, 258)
        Me.gridSearch.TabIndex = 27
        '
        'frm_StatusSok
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(1191, 432)
        Me.Controls.Add(Me.gridSearch)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.Name = "frm_StatusSok"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.grpQueueDate.ResumeLayout(False)
        Me.gbSortBy.ResumeLayout(False)
        Me.gbTreater.ResumeLayout(False)
        Me.gbResponsibleTreater.ResumeLayout(False)
        Me.gbSearchCriterions.ResumeLayout(False)
        Me.gbRecall.ResumeLayout(False)
        Me.gbTreatmentgroup.ResumeLayout(False)
        CType(Me.optSorter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents gridSearch As System.Windows.Forms.DataGridView
End Class
