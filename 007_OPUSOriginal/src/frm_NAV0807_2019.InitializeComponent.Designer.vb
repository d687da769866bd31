Partial Friend Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_NAV0807_2019))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.SSTab1 = New OPUS.UI.General.OpusTabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.group_2 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_2_1 = New OPUS.UI.General.OpusComboBox()
        Me.Field_2_4 = New OPUS.UI.General.OpusTextBox()
        Me.Field_2_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_2_3 = New OPUS.UI.General.OpusLabel()
        Me.label_2_1 = New OPUS.UI.General.OpusLabel()
        Me.Field_2_3 = New OPUS.UI.General.OpusTextBox()
        Me.label_2_4 = New OPUS.UI.General.OpusLabel()
        Me.label_2_2 = New OPUS.UI.General.OpusLabel()
        Me.group_3 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_3_7 = New OPUS.UI.General.OpusCheckBox()
        Me.group_3_3 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_3_3_2 = New OPUS.UI.General.OpusTextBox()
        Me.Field_3_3_1 = New OPUS.UI.General.OpusComboBox()
        Me.label_3_3_1 = New OPUS.UI.General.OpusLabel()
        Me.label_3_3_2 = New OPUS.UI.General.OpusLabel()
        Me.group_3_2 = New OPUS.UI.General.OpusGroupBox()
        Me.btnIcd10_3_2 = New OPUS.UI.General.OpusButton()
        Me.Field_3_2_1 = New OPUS.UI.General.OpusComboBox()
        Me.label_3_2_1 = New OPUS.UI.General.OpusLabel()
        Me.label_3_2_2 = New OPUS.UI.General.OpusLabel()
        Me.Field_3_2_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_3_2_3 = New OPUS.UI.General.OpusLabel()
        Me.Field_3_2_3 = New OPUS.UI.General.OpusTextBox()
        Me.group_3_1 = New OPUS.UI.General.OpusGroupBox()
        Me.btnIcd10_3_1 = New OPUS.UI.General.OpusButton()
        Me.Field_3_1_1 = New OPUS.UI.General.OpusComboBox()
        Me.label_3_1_1 = New OPUS.UI.General.OpusLabel()
        Me.label_3_1_2 = New OPUS.UI.General.OpusLabel()
        Me.Field_3_1_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_3_1_3 = New OPUS.UI.General.OpusLabel()
        Me.Field_3_1_3 = New OPUS.UI.General.OpusTextBox()
        Me.Field_3_4 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_3_5 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_3_6 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_3_6 = New OPUS.UI.General.OpusLabel()
        Me.group_1 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_1_1_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_1_1_2 = New OPUS.UI.General.OpusLabel()
        Me.Field_0 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_0 = New OPUS.UI.General.OpusLabel()
        Me.Field_1_5 = New OPUS.UI.General.OpusTextBox()
        Me.Field_1_4 = New OPUS.UI.General.OpusTextBox()
        Me.Field_1_3 = New OPUS.UI.General.OpusTextBox()
        Me.Field_1_2 = New OPUS.UI.General.OpusTextBox()
        Me.Field_1_1_1 = New OPUS.UI.General.OpusTextBox()
        Me.label_1_5 = New OPUS.UI.General.OpusLabel()
        Me.label_1_4 = New OPUS.UI.General.OpusLabel()
        Me.label_1_3 = New OPUS.UI.General.OpusLabel()
        Me.label_1_2 = New OPUS.UI.General.OpusLabel()
        Me.label_1_1_1 = New OPUS.UI.General.OpusLabel()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.group_4 = New OPUS.UI.General.OpusGroupBox()
        Me.group_4_5 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_4_5_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_4_5_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_4_5_2 = New OPUS.UI.General.OpusLabel()
        Me.label_4_5_1 = New OPUS.UI.General.OpusLabel()
        Me.group_4_4 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_4_4_3 = New OPUS.UI.General.OpusTextBox()
        Me.label_4_4_3 = New OPUS.UI.General.OpusLabel()
        Me.Field_4_4_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_4_4_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_4_4_2 = New OPUS.UI.General.OpusLabel()
        Me.label_4_4_1 = New OPUS.UI.General.OpusLabel()
        Me.group_4_3 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_4_3_4 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_4_3_3 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_4_3_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_4_3_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_4_3_2 = New OPUS.UI.General.OpusLabel()
        Me.label_4_3_1 = New OPUS.UI.General.OpusLabel()
        Me.group_4_2 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_4_2_4 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_4_2_3 = New OPUS.UI.General.OpusTextBox()
        Me.label_4_2_3 = New OPUS.UI.General.OpusLabel()
        Me.Field_4_2_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_4_2_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_4_2_2 = New OPUS.UI.General.OpusLabel()
        Me.label_4_2_1 = New OPUS.UI.General.OpusLabel()
        Me.group_4_1 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_4_1_3 = New OPUS.UI.General.OpusTextBox()
        Me.label_4_1_3 = New OPUS.UI.General.OpusLabel()
        Me.Field_4_1_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_4_1_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_4_1_2 = New OPUS.UI.General.OpusLabel()
        Me.label_4_1_1 = New OPUS.UI.General.OpusLabel()
        Me.group_5 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_5_1 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_5_1_1 = New OPUS.UI.General.OpusTextBox()
        Me.label_5_1_1 = New OPUS.UI.General.OpusLabel()
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage()
        Me.group_11 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_11_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.label_11_1 = New System.Windows.Forms.Label()
        Me.Field_11_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_11_2 = New OPUS.UI.General.OpusLabel()
        Me.group_9 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_9_1 = New OPUS.UI.General.OpusTextBox()
        Me.label_9_1 = New OPUS.UI.General.OpusLabel()
        Me.group_7 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_7_3 = New OPUS.UI.General.OpusTextBox()
        Me.label_7_3 = New System.Windows.Forms.Label()
        Me.Field_7_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_7_2 = New System.Windows.Forms.Label()
        Me.label_7_1 = New System.Windows.Forms.Label()
        Me.Field_7_1 = New OPUS.UI.General.OpusTextBox()
        Me.group_8 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_8_2 = New OPUS.UI.General.OpusTextBox()
        Me.Field_8_1 = New OPUS.UI.General.OpusCheckBox()
        Me.label_8_2 = New OPUS.UI.General.OpusLabel()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.group_12 = New OPUS.UI.General.OpusGroupBox()
        Me.Field_12_6 = New OPUS.UI.General.OpusTextBox()
        Me.Field_12_5 = New OPUS.UI.General.OpusTextBox()
        Me.Field_12_4 = New OPUS.UI.General.OpusTextBox()
        Me.label_12_6 = New OPUS.UI.General.OpusLabel()
        Me.label_12_5 = New OPUS.UI.General.OpusLabel()
        Me.label_12_2 = New System.Windows.Forms.Label()
        Me.Field_12_2 = New OPUS.UI.General.OpusTextBox()
        Me.label_12_4 = New OPUS.UI.General.OpusLabel()
        Me.group_13 = New OPUS.UI.General.OpusGroupBox()
        Me.Label62 = New OPUS.UI.General.OpusLabel()
        Me.Field_13_15 = New OPUS.UI.General.OpusTextBox()
        Me.Field_13_14_2 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_14_1 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_12_2 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_12_1 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_11 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_10 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_9 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_7_2 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_7_1 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_5_3 = New OPUS.UI.General.OpusTextBox()
        Me.Field_13_5_2 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_5_1 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_4 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_3 = New OPUS.UI.General.OpusTextBox()
        Me.Field_13_1_8 = New OPUS.UI.General.OpusTextBox()
        Me.Field_13_1_7 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_1_6 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_1_5 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_1_4 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_1_3 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_1_2 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_1_1 = New OPUS.UI.General.OpusCheckBox()
        Me.Field_13_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_13_6 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_13_8_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_13_8_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_13_13_1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Field_13_13_2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.Label61 = New OPUS.UI.General.OpusLabel()
        Me.Label60 = New OPUS.UI.General.OpusLabel()
        Me.label_13_14 = New OPUS.UI.General.OpusLabel()
        Me.label_13_13 = New OPUS.UI.General.OpusLabel()
        Me.Label57 = New OPUS.UI.General.OpusLabel()
        Me.Label56 = New OPUS.UI.General.OpusLabel()
        Me.label_13_12 = New OPUS.UI.General.OpusLabel()
        Me.label_13_8 = New OPUS.UI.General.OpusLabel()
        Me.Label53 = New OPUS.UI.General.OpusLabel()
        Me.Label52 = New OPUS.UI.General.OpusLabel()
        Me.label_13_7 = New OPUS.UI.General.OpusLabel()
        Me.label_13_6 = New OPUS.UI.General.OpusLabel()
        Me.label_13_5_3 = New OPUS.UI.General.OpusLabel()
        Me.Label48 = New OPUS.UI.General.OpusLabel()
        Me.Label47 = New OPUS.UI.General.OpusLabel()
        Me.label_13_5 = New OPUS.UI.General.OpusLabel()
        Me.label_13_3_b = New OPUS.UI.General.OpusLabel()
        Me.label_13_3 = New OPUS.UI.General.OpusLabel()
        Me.label_13_2 = New OPUS.UI.General.OpusLabel()
        Me.label_13_1_8 = New OPUS.UI.General.OpusLabel()
        Me.label_13_1 = New OPUS.UI.General.OpusLabel()
        Me.cmdOKSend = New OPUS.UI.General.OpusButton()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.group_2.SuspendLayout()
        Me.group_3.SuspendLayout()
        Me.group_3_3.SuspendLayout()
        Me.group_3_2.SuspendLayout()
        Me.group_3_1.SuspendLayout()
        Me.group_1.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.group_4.SuspendLayout()
        Me.group_4_5.SuspendLayout()
        Me.group_4_4.SuspendLayout()
        Me.group_4_3.SuspendLayout()
        Me.group_4_2.SuspendLayout()
        Me.group_4_1.SuspendLayout()
        Me.group_5.SuspendLayout()
        Me._SSTab1_TabPage4.SuspendLayout()
        Me.group_11.SuspendLayout()
        Me.group_9.SuspendLayout()
        Me.group_7.SuspendLayout()
        Me.group_8.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.group_12.SuspendLayout()
        Me.group_13.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(480, 645)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 1001
        Me.cmdOK.Text = "&OK - Skriv ut"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(565, 645)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 1002
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(640, 625)
        Me.SSTab1.TabIndex = 172
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.group_2)
        Me._SSTab1_TabPage0.Controls.Add(Me.group_3)
        Me._SSTab1_TabPage0.Controls.Add(Me.group_1)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Punkt 1 - 3"
        '
        'group_2
        '
        Me.group_2.Controls.Add(Me.Field_2_1)
        Me.group_2.Controls.Add(Me.Field_2_4)
        Me.group_2.Controls.Add(Me.Field_2_2)
        Me.group_2.Controls.Add(Me.label_2_3)
        Me.group_2.Controls.Add(Me.label_2_1)
        Me.group_2.Controls.Add(Me.Field_2_3)
        Me.group_2.Controls.Add(Me.label_2_4)
        Me.group_2.Controls.Add(Me.label_2_2)
        Me.group_2.Location = New System.Drawing.Point(8, 173)
        Me.group_2.Name = "group_2"
        Me.group_2.Size = New System.Drawing.Size(615, 122)
        Me.group_2.TabIndex = 1
        Me.group_2.TabStop = False
        Me.group_2.Text = "2. Arbeidsgiver"
        '
        'Field_2_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me.Field_2_1, True)
        Me.ErrorProvider.SetFieldType(Me.Field_2_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_2_1.FormattingEnabled = True
        Me.Field_2_1.IntegralHeight = False
        Me.Field_2_1.Location = New System.Drawing.Point(101, 14)
        Me.ErrorProvider.SetMaxSize(Me.Field_2_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_2_1, 0)
        Me.Field_2_1.Name = "Field_2_1"
        Me.Field_2_1.Size = New System.Drawing.Size(168, 21)
        Me.Field_2_1.TabIndex = 1
        '
        'Field_2_4
        '
        Me.Field_2_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_2_4, True)
        Me.Field_2_4.BackColor = System.Drawing.SystemColors.Window
        Me.Field_2_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_2_4, OPUS.UI.General.FieldType.Standard)
        Me.Field_2_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_2_4.Location = New System.Drawing.Point(317, 95)
        Me.Field_2_4.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_2_4, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_2_4, 0)
        Me.Field_2_4.Name = "Field_2_4"
        Me.Field_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_4.Size = New System.Drawing.Size(280, 20)
        Me.Field_2_4.TabIndex = 7
        '
        'Field_2_2
        '
        Me.Field_2_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_2_2, True)
        Me.Field_2_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_2_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_2_2.Location = New System.Drawing.Point(8, 54)
        Me.Field_2_2.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_2_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_2_2, 0)
        Me.Field_2_2.Name = "Field_2_2"
        Me.Field_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_2.Size = New System.Drawing.Size(480, 20)
        Me.Field_2_2.TabIndex = 3
        '
        'label_2_3
        '
        Me.label_2_3.BorderColor = System.Drawing.Color.Black
        Me.label_2_3.BorderWidth = 1
        Me.label_2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_2_3.Location = New System.Drawing.Point(5, 78)
        Me.label_2_3.Name = "label_2_3"
        Me.label_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_2_3.Size = New System.Drawing.Size(260, 17)
        Me.label_2_3.TabIndex = 4
        Me.label_2_3.Text = "2.3 Yrke/stilling for dette arbeidsforholdet"
        '
        'label_2_1
        '
        Me.label_2_1.BorderColor = System.Drawing.Color.Black
        Me.label_2_1.BorderWidth = 1
        Me.label_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_2_1.Location = New System.Drawing.Point(6, 18)
        Me.label_2_1.Name = "label_2_1"
        Me.label_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_2_1.Size = New System.Drawing.Size(116, 17)
        Me.label_2_1.TabIndex = 0
        Me.label_2_1.Text = "2.1 Pasienten har:"
        '
        'Field_2_3
        '
        Me.Field_2_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_2_3, True)
        Me.Field_2_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_2_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_2_3.Location = New System.Drawing.Point(8, 95)
        Me.Field_2_3.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_2_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_2_3, 0)
        Me.Field_2_3.Name = "Field_2_3"
        Me.Field_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_3.Size = New System.Drawing.Size(290, 20)
        Me.Field_2_3.TabIndex = 5
        '
        'label_2_4
        '
        Me.label_2_4.BorderColor = System.Drawing.Color.Black
        Me.label_2_4.BorderWidth = 1
        Me.label_2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_2_4.Location = New System.Drawing.Point(315, 78)
        Me.label_2_4.Name = "label_2_4"
        Me.label_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_2_4.Size = New System.Drawing.Size(137, 17)
        Me.label_2_4.TabIndex = 6
        Me.label_2_4.Text = "2.4 Stillingsprosent"
        '
        'label_2_2
        '
        Me.label_2_2.BorderColor = System.Drawing.Color.Black
        Me.label_2_2.BorderWidth = 1
        Me.label_2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_2_2.Location = New System.Drawing.Point(6, 38)
        Me.label_2_2.Name = "label_2_2"
        Me.label_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_2_2.Size = New System.Drawing.Size(240, 17)
        Me.label_2_2.TabIndex = 2
        Me.label_2_2.Text = "2.2 Arbeidsgiver for denne sykmeldingen"
        '
        'group_3
        '
        Me.group_3.Controls.Add(Me.Field_3_7)
        Me.group_3.Controls.Add(Me.group_3_3)
        Me.group_3.Controls.Add(Me.group_3_2)
        Me.group_3.Controls.Add(Me.group_3_1)
        Me.group_3.Controls.Add(Me.Field_3_4)
        Me.group_3.Controls.Add(Me.Field_3_5)
        Me.group_3.Controls.Add(Me.Field_3_6)
        Me.group_3.Controls.Add(Me.label_3_6)
        Me.group_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_3.Location = New System.Drawing.Point(8, 298)
        Me.group_3.Name = "group_3"
        Me.group_3.Padding = New System.Windows.Forms.Padding(0)
        Me.group_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_3.Size = New System.Drawing.Size(615, 295)
        Me.group_3.TabIndex = 2
        Me.group_3.TabStop = False
        Me.group_3.Text = "3. Diagnose"
        '
        'Field_3_7
        '
        Me.Field_3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_3_7.DockingControl = Nothing
        Me.Field_3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_3_7.Location = New System.Drawing.Point(244, 254)
        Me.Field_3_7.Name = "Field_3_7"
        Me.Field_3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_7.Size = New System.Drawing.Size(356, 43)
        Me.Field_3_7.TabIndex = 7
        Me.Field_3_7.Text = "3.7 Det er påtrengende nødvendig å skjerme pasienten for medisinske opplysninger, " &
    "jf. pasient- og brukerrettighetsloven §§ 3-2 og 5-1"
        Me.Field_3_7.UseVisualStyleBackColor = False
        '
        'group_3_3
        '
        Me.group_3_3.Controls.Add(Me.Field_3_3_2)
        Me.group_3_3.Controls.Add(Me.Field_3_3_1)
        Me.group_3_3.Controls.Add(Me.label_3_3_1)
        Me.group_3_3.Controls.Add(Me.label_3_3_2)
        Me.group_3_3.Location = New System.Drawing.Point(4, 142)
        Me.group_3_3.Name = "group_3_3"
        Me.group_3_3.Size = New System.Drawing.Size(606, 80)
        Me.group_3_3.TabIndex = 2
        Me.group_3_3.TabStop = False
        Me.group_3_3.Text = "3.3 Annen lovfestet fraværsgrunn § 8-4, 3. ledd - oppgis hvis relevant"
        '
        'Field_3_3_2
        '
        Me.Field_3_3_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_3_2, True)
        Me.Field_3_3_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_3_3_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Field_3_3_2.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.Field_3_3_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_3_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_3_3_2.Location = New System.Drawing.Point(191, 41)
        Me.Field_3_3_2.MaxLength = 150
        Me.ErrorProvider.SetMaxSize(Me.Field_3_3_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_3_2, 0)
        Me.Field_3_3_2.Multiline = True
        Me.Field_3_3_2.Name = "Field_3_3_2"
        Me.Field_3_3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_3_2.Size = New System.Drawing.Size(397, 36)
        Me.Field_3_3_2.TabIndex = 3
        '
        'Field_3_3_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_3_1, True)
        Me.ErrorProvider.SetFieldType(Me.Field_3_3_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_3_1.FormattingEnabled = True
        Me.Field_3_3_1.IntegralHeight = False
        Me.Field_3_3_1.Location = New System.Drawing.Point(160, 15)
        Me.ErrorProvider.SetMaxSize(Me.Field_3_3_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_3_1, 0)
        Me.Field_3_3_1.Name = "Field_3_3_1"
        Me.Field_3_3_1.Size = New System.Drawing.Size(428, 21)
        Me.Field_3_3_1.TabIndex = 1
        '
        'label_3_3_1
        '
        Me.label_3_3_1.BorderColor = System.Drawing.Color.Black
        Me.label_3_3_1.BorderWidth = 1
        Me.label_3_3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_3_1.Location = New System.Drawing.Point(3, 20)
        Me.label_3_3_1.Name = "label_3_3_1"
        Me.label_3_3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_3_1.Size = New System.Drawing.Size(179, 16)
        Me.label_3_3_1.TabIndex = 0
        Me.label_3_3_1.Text = "3.3.1 Lovfestet fraværssgrunn:"
        '
        'label_3_3_2
        '
        Me.label_3_3_2.BorderColor = System.Drawing.Color.Black
        Me.label_3_3_2.BorderWidth = 1
        Me.label_3_3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_3_2.Location = New System.Drawing.Point(3, 42)
        Me.label_3_3_2.Name = "label_3_3_2"
        Me.label_3_3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_3_2.Size = New System.Drawing.Size(200, 17)
        Me.label_3_3_2.TabIndex = 2
        Me.label_3_3_2.Text = "3.3.2 Beskriv fraværsgrunn (valgfritt):"
        '
        'group_3_2
        '
        Me.group_3_2.Controls.Add(Me.btnIcd10_3_2)
        Me.group_3_2.Controls.Add(Me.Field_3_2_1)
        Me.group_3_2.Controls.Add(Me.label_3_2_1)
        Me.group_3_2.Controls.Add(Me.label_3_2_2)
        Me.group_3_2.Controls.Add(Me.Field_3_2_2)
        Me.group_3_2.Controls.Add(Me.label_3_2_3)
        Me.group_3_2.Controls.Add(Me.Field_3_2_3)
        Me.group_3_2.Location = New System.Drawing.Point(4, 80)
        Me.group_3_2.Name = "group_3_2"
        Me.group_3_2.Size = New System.Drawing.Size(606, 60)
        Me.group_3_2.TabIndex = 1
        Me.group_3_2.TabStop = False
        Me.group_3_2.Text = "3.2 Bidiagnoser"
        '
        'btnIcd10_3_2
        '
        Me.btnIcd10_3_2.DockingControl = Nothing
        Me.btnIcd10_3_2.Location = New System.Drawing.Point(90, 32)
        Me.btnIcd10_3_2.Name = "btnIcd10_3_2"
        Me.btnIcd10_3_2.Size = New System.Drawing.Size(40, 23)
        Me.btnIcd10_3_2.TabIndex = 2
        Me.btnIcd10_3_2.Text = "ICD10"
        Me.btnIcd10_3_2.UseVisualStyleBackColor = True
        Me.btnIcd10_3_2.Visible = False
        '
        'Field_3_2_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_2_1, True)
        Me.ErrorProvider.SetFieldType(Me.Field_3_2_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_2_1.FormattingEnabled = True
        Me.Field_3_2_1.IntegralHeight = False
        Me.Field_3_2_1.Location = New System.Drawing.Point(9, 33)
        Me.ErrorProvider.SetMaxSize(Me.Field_3_2_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_2_1, 0)
        Me.Field_3_2_1.Name = "Field_3_2_1"
        Me.Field_3_2_1.Size = New System.Drawing.Size(60, 21)
        Me.Field_3_2_1.TabIndex = 1
        '
        'label_3_2_1
        '
        Me.label_3_2_1.BorderColor = System.Drawing.Color.Black
        Me.label_3_2_1.BorderWidth = 1
        Me.label_3_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_2_1.Location = New System.Drawing.Point(6, 16)
        Me.label_3_2_1.Name = "label_3_2_1"
        Me.label_3_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_2_1.Size = New System.Drawing.Size(100, 17)
        Me.label_3_2_1.TabIndex = 0
        Me.label_3_2_1.Text = "3.2.1 Kodesystem"
        '
        'label_3_2_2
        '
        Me.label_3_2_2.BorderColor = System.Drawing.Color.Black
        Me.label_3_2_2.BorderWidth = 1
        Me.label_3_2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_2_2.Location = New System.Drawing.Point(135, 16)
        Me.label_3_2_2.Name = "label_3_2_2"
        Me.label_3_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_2_2.Size = New System.Drawing.Size(79, 17)
        Me.label_3_2_2.TabIndex = 3
        Me.label_3_2_2.Text = "3.2.2 Kode"
        '
        'Field_3_2_2
        '
        Me.Field_3_2_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_2_2, True)
        Me.Field_3_2_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_3_2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_3_2_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_3_2_2.Location = New System.Drawing.Point(135, 33)
        Me.Field_3_2_2.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_3_2_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_2_2, 0)
        Me.Field_3_2_2.Multiline = True
        Me.Field_3_2_2.Name = "Field_3_2_2"
        Me.Field_3_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_2_2.Size = New System.Drawing.Size(80, 20)
        Me.Field_3_2_2.TabIndex = 4
        '
        'label_3_2_3
        '
        Me.label_3_2_3.BorderColor = System.Drawing.Color.Black
        Me.label_3_2_3.BorderWidth = 1
        Me.label_3_2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_2_3.Location = New System.Drawing.Point(238, 16)
        Me.label_3_2_3.Name = "label_3_2_3"
        Me.label_3_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_2_3.Size = New System.Drawing.Size(106, 17)
        Me.label_3_2_3.TabIndex = 5
        Me.label_3_2_3.Text = "3.2.3 Diagnose"
        '
        'Field_3_2_3
        '
        Me.Field_3_2_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_2_3, True)
        Me.Field_3_2_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_3_2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_3_2_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_3_2_3.Location = New System.Drawing.Point(240, 33)
        Me.Field_3_2_3.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_3_2_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_2_3, 0)
        Me.Field_3_2_3.Multiline = True
        Me.Field_3_2_3.Name = "Field_3_2_3"
        Me.Field_3_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_2_3.Size = New System.Drawing.Size(346, 20)
        Me.Field_3_2_3.TabIndex = 6
        '
        'group_3_1
        '
        Me.group_3_1.Controls.Add(Me.btnIcd10_3_1)
        Me.group_3_1.Controls.Add(Me.Field_3_1_1)
        Me.group_3_1.Controls.Add(Me.label_3_1_1)
        Me.group_3_1.Controls.Add(Me.label_3_1_2)
        Me.group_3_1.Controls.Add(Me.Field_3_1_2)
        Me.group_3_1.Controls.Add(Me.label_3_1_3)
        Me.group_3_1.Controls.Add(Me.Field_3_1_3)
        Me.group_3_1.Location = New System.Drawing.Point(4, 16)
        Me.group_3_1.Name = "group_3_1"
        Me.group_3_1.Size = New System.Drawing.Size(606, 60)
        Me.group_3_1.TabIndex = 0
        Me.group_3_1.TabStop = False
        Me.group_3_1.Text = "3.1 Hoveddiagnose"
        '
        'btnIcd10_3_1
        '
        Me.btnIcd10_3_1.DockingControl = Nothing
        Me.btnIcd10_3_1.Location = New System.Drawing.Point(90, 32)
        Me.btnIcd10_3_1.Name = "btnIcd10_3_1"
        Me.btnIcd10_3_1.Size = New System.Drawing.Size(40, 23)
        Me.btnIcd10_3_1.TabIndex = 2
        Me.btnIcd10_3_1.Text = "ICD10"
        Me.btnIcd10_3_1.UseVisualStyleBackColor = True
        Me.btnIcd10_3_1.Visible = False
        '
        'Field_3_1_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_1_1, True)
        Me.ErrorProvider.SetFieldType(Me.Field_3_1_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_1_1.FormattingEnabled = True
        Me.Field_3_1_1.IntegralHeight = False
        Me.Field_3_1_1.Location = New System.Drawing.Point(9, 33)
        Me.ErrorProvider.SetMaxSize(Me.Field_3_1_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_1_1, 0)
        Me.Field_3_1_1.Name = "Field_3_1_1"
        Me.Field_3_1_1.Size = New System.Drawing.Size(60, 21)
        Me.Field_3_1_1.TabIndex = 1
        '
        'label_3_1_1
        '
        Me.label_3_1_1.BorderColor = System.Drawing.Color.Black
        Me.label_3_1_1.BorderWidth = 1
        Me.label_3_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_1_1.Location = New System.Drawing.Point(6, 16)
        Me.label_3_1_1.Name = "label_3_1_1"
        Me.label_3_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_1_1.Size = New System.Drawing.Size(100, 17)
        Me.label_3_1_1.TabIndex = 0
        Me.label_3_1_1.Text = "3.1.1 Kodesystem"
        '
        'label_3_1_2
        '
        Me.label_3_1_2.BorderColor = System.Drawing.Color.Black
        Me.label_3_1_2.BorderWidth = 1
        Me.label_3_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_1_2.Location = New System.Drawing.Point(135, 16)
        Me.label_3_1_2.Name = "label_3_1_2"
        Me.label_3_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_1_2.Size = New System.Drawing.Size(79, 17)
        Me.label_3_1_2.TabIndex = 3
        Me.label_3_1_2.Text = "3.1.2 Kode"
        '
        'Field_3_1_2
        '
        Me.Field_3_1_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_1_2, True)
        Me.Field_3_1_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_3_1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_3_1_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_3_1_2.Location = New System.Drawing.Point(135, 33)
        Me.Field_3_1_2.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_3_1_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_1_2, 0)
        Me.Field_3_1_2.Multiline = True
        Me.Field_3_1_2.Name = "Field_3_1_2"
        Me.Field_3_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_1_2.Size = New System.Drawing.Size(80, 20)
        Me.Field_3_1_2.TabIndex = 4
        '
        'label_3_1_3
        '
        Me.label_3_1_3.BorderColor = System.Drawing.Color.Black
        Me.label_3_1_3.BorderWidth = 1
        Me.label_3_1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_1_3.Location = New System.Drawing.Point(238, 16)
        Me.label_3_1_3.Name = "label_3_1_3"
        Me.label_3_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_1_3.Size = New System.Drawing.Size(106, 17)
        Me.label_3_1_3.TabIndex = 5
        Me.label_3_1_3.Text = "3.1.3 Diagnose"
        '
        'Field_3_1_3
        '
        Me.Field_3_1_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_3_1_3, True)
        Me.Field_3_1_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_3_1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_3_1_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_3_1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_3_1_3.Location = New System.Drawing.Point(240, 33)
        Me.Field_3_1_3.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_3_1_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_3_1_3, 0)
        Me.Field_3_1_3.Multiline = True
        Me.Field_3_1_3.Name = "Field_3_1_3"
        Me.Field_3_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_1_3.Size = New System.Drawing.Size(346, 20)
        Me.Field_3_1_3.TabIndex = 6
        '
        'Field_3_4
        '
        Me.Field_3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_3_4.DockingControl = Nothing
        Me.Field_3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_3_4.Location = New System.Drawing.Point(6, 231)
        Me.Field_3_4.Name = "Field_3_4"
        Me.Field_3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_4.Size = New System.Drawing.Size(230, 17)
        Me.Field_3_4.TabIndex = 3
        Me.Field_3_4.Text = "3.4 Sykdommen er svangerskapsrelatert"
        Me.Field_3_4.UseVisualStyleBackColor = False
        '
        'Field_3_5
        '
        Me.Field_3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_3_5.DockingControl = Nothing
        Me.Field_3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_3_5.Location = New System.Drawing.Point(6, 254)
        Me.Field_3_5.Name = "Field_3_5"
        Me.Field_3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_3_5.Size = New System.Drawing.Size(230, 33)
        Me.Field_3_5.TabIndex = 4
        Me.Field_3_5.Text = "3.5 Sykmeldingen kan skyldes en yrkesskade/yrkessykdom"
        Me.Field_3_5.UseVisualStyleBackColor = False
        '
        'Field_3_6
        '
        Me.Field_3_6.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_3_6.Checked = False
        Me.Field_3_6.Location = New System.Drawing.Point(378, 228)
        Me.Field_3_6.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_3_6.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_3_6.Name = "Field_3_6"
        Me.Field_3_6.ShowCheckBox = True
        Me.Field_3_6.Size = New System.Drawing.Size(97, 20)
        Me.Field_3_6.TabIndex = 6
        '
        'label_3_6
        '
        Me.label_3_6.BorderColor = System.Drawing.Color.Black
        Me.label_3_6.BorderWidth = 1
        Me.label_3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_3_6.Location = New System.Drawing.Point(244, 231)
        Me.label_3_6.Name = "label_3_6"
        Me.label_3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_3_6.Size = New System.Drawing.Size(155, 17)
        Me.label_3_6.TabIndex = 5
        Me.label_3_6.Text = "3.6 Eventuell skadedato:"
        '
        'group_1
        '
        Me.group_1.Controls.Add(Me.Field_1_1_2)
        Me.group_1.Controls.Add(Me.label_1_1_2)
        Me.group_1.Controls.Add(Me.Field_0)
        Me.group_1.Controls.Add(Me.label_0)
        Me.group_1.Controls.Add(Me.Field_1_5)
        Me.group_1.Controls.Add(Me.Field_1_4)
        Me.group_1.Controls.Add(Me.Field_1_3)
        Me.group_1.Controls.Add(Me.Field_1_2)
        Me.group_1.Controls.Add(Me.Field_1_1_1)
        Me.group_1.Controls.Add(Me.label_1_5)
        Me.group_1.Controls.Add(Me.label_1_4)
        Me.group_1.Controls.Add(Me.label_1_3)
        Me.group_1.Controls.Add(Me.label_1_2)
        Me.group_1.Controls.Add(Me.label_1_1_1)
        Me.group_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_1.Location = New System.Drawing.Point(8, 3)
        Me.group_1.Name = "group_1"
        Me.group_1.Padding = New System.Windows.Forms.Padding(0)
        Me.group_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_1.Size = New System.Drawing.Size(615, 168)
        Me.group_1.TabIndex = 0
        Me.group_1.TabStop = False
        Me.group_1.Text = "1. Pasientopplysninger"
        '
        'Field_1_1_2
        '
        Me.Field_1_1_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_1_2, True)
        Me.Field_1_1_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_1_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_1_1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_1_2.Location = New System.Drawing.Point(223, 61)
        Me.Field_1_1_2.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_1_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_1_2, 0)
        Me.Field_1_1_2.Name = "Field_1_1_2"
        Me.Field_1_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_1_2.Size = New System.Drawing.Size(200, 20)
        Me.Field_1_1_2.TabIndex = 5
        '
        'label_1_1_2
        '
        Me.label_1_1_2.BorderColor = System.Drawing.Color.Black
        Me.label_1_1_2.BorderWidth = 1
        Me.label_1_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_1_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_1_1_2.Location = New System.Drawing.Point(220, 45)
        Me.label_1_1_2.Name = "label_1_1_2"
        Me.label_1_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_1_1_2.Size = New System.Drawing.Size(129, 17)
        Me.label_1_1_2.TabIndex = 4
        Me.label_1_1_2.Text = "1.1.2 Fornavn"
        '
        'Field_0
        '
        Me.Field_0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_0.Checked = False
        Me.Field_0.Location = New System.Drawing.Point(206, 18)
        Me.Field_0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_0.Name = "Field_0"
        Me.Field_0.ShowCheckBox = True
        Me.Field_0.Size = New System.Drawing.Size(97, 20)
        Me.Field_0.TabIndex = 1
        '
        'label_0
        '
        Me.label_0.BorderColor = System.Drawing.Color.Black
        Me.label_0.BorderWidth = 1
        Me.label_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_0.Location = New System.Drawing.Point(8, 21)
        Me.label_0.Name = "label_0"
        Me.label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_0.Size = New System.Drawing.Size(209, 17)
        Me.label_0.TabIndex = 0
        Me.label_0.Text = "0 Når startet det legemeldte fraværet?"
        '
        'Field_1_5
        '
        Me.Field_1_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_5, True)
        Me.Field_1_5.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_5, OPUS.UI.General.FieldType.Standard)
        Me.Field_1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_5.Location = New System.Drawing.Point(312, 143)
        Me.Field_1_5.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_5, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_5, 0)
        Me.Field_1_5.Name = "Field_1_5"
        Me.Field_1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_5.Size = New System.Drawing.Size(284, 20)
        Me.Field_1_5.TabIndex = 13
        '
        'Field_1_4
        '
        Me.Field_1_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_4, True)
        Me.Field_1_4.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_4, OPUS.UI.General.FieldType.Standard)
        Me.Field_1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_4.Location = New System.Drawing.Point(11, 143)
        Me.Field_1_4.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_4, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_4, 0)
        Me.Field_1_4.Name = "Field_1_4"
        Me.Field_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_4.Size = New System.Drawing.Size(290, 20)
        Me.Field_1_4.TabIndex = 11
        '
        'Field_1_3
        '
        Me.Field_1_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_3, True)
        Me.Field_1_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_3.Location = New System.Drawing.Point(11, 102)
        Me.Field_1_3.MaxLength = 30
        Me.ErrorProvider.SetMaxSize(Me.Field_1_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_3, 0)
        Me.Field_1_3.Name = "Field_1_3"
        Me.Field_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_3.Size = New System.Drawing.Size(200, 20)
        Me.Field_1_3.TabIndex = 9
        '
        'Field_1_2
        '
        Me.Field_1_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_2, True)
        Me.Field_1_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_2.Location = New System.Drawing.Point(440, 61)
        Me.Field_1_2.MaxLength = 12
        Me.ErrorProvider.SetMaxSize(Me.Field_1_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_2, 0)
        Me.Field_1_2.Name = "Field_1_2"
        Me.Field_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_2.Size = New System.Drawing.Size(155, 20)
        Me.Field_1_2.TabIndex = 7
        '
        'Field_1_1_1
        '
        Me.Field_1_1_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_1_1, True)
        Me.Field_1_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_1_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_1_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_1_1.Location = New System.Drawing.Point(11, 61)
        Me.Field_1_1_1.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_1_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_1_1, 0)
        Me.Field_1_1_1.Name = "Field_1_1_1"
        Me.Field_1_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_1_1.Size = New System.Drawing.Size(200, 20)
        Me.Field_1_1_1.TabIndex = 3
        '
        'label_1_5
        '
        Me.label_1_5.BorderColor = System.Drawing.Color.Black
        Me.label_1_5.BorderWidth = 1
        Me.label_1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_1_5.Location = New System.Drawing.Point(312, 127)
        Me.label_1_5.Name = "label_1_5"
        Me.label_1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_1_5.Size = New System.Drawing.Size(201, 17)
        Me.label_1_5.TabIndex = 12
        Me.label_1_5.Text = "1.5 NAV-kontor"
        '
        'label_1_4
        '
        Me.label_1_4.BorderColor = System.Drawing.Color.Black
        Me.label_1_4.BorderWidth = 1
        Me.label_1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_1_4.Location = New System.Drawing.Point(8, 127)
        Me.label_1_4.Name = "label_1_4"
        Me.label_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_1_4.Size = New System.Drawing.Size(201, 17)
        Me.label_1_4.TabIndex = 10
        Me.label_1_4.Text = "1.4 Navn på pasientens fastlege"
        '
        'label_1_3
        '
        Me.label_1_3.BorderColor = System.Drawing.Color.Black
        Me.label_1_3.BorderWidth = 1
        Me.label_1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_1_3.Location = New System.Drawing.Point(8, 86)
        Me.label_1_3.Name = "label_1_3"
        Me.label_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_1_3.Size = New System.Drawing.Size(145, 17)
        Me.label_1_3.TabIndex = 8
        Me.label_1_3.Text = "1.3 Telefon"
        '
        'label_1_2
        '
        Me.label_1_2.BorderColor = System.Drawing.Color.Black
        Me.label_1_2.BorderWidth = 1
        Me.label_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_1_2.Location = New System.Drawing.Point(440, 45)
        Me.label_1_2.Name = "label_1_2"
        Me.label_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_1_2.Size = New System.Drawing.Size(155, 17)
        Me.label_1_2.TabIndex = 6
        Me.label_1_2.Text = "1.2 Fødselsnummer (11 siffer)"
        '
        'label_1_1_1
        '
        Me.label_1_1_1.BorderColor = System.Drawing.Color.Black
        Me.label_1_1_1.BorderWidth = 1
        Me.label_1_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_1_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_1_1_1.Location = New System.Drawing.Point(8, 45)
        Me.label_1_1_1.Name = "label_1_1_1"
        Me.label_1_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_1_1_1.Size = New System.Drawing.Size(129, 17)
        Me.label_1_1_1.TabIndex = 2
        Me.label_1_1_1.Text = "1.1.1 Etternavn"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.group_4)
        Me._SSTab1_TabPage1.Controls.Add(Me.group_5)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Punkt 4 - 5"
        '
        'group_4
        '
        Me.group_4.Controls.Add(Me.group_4_5)
        Me.group_4.Controls.Add(Me.group_4_4)
        Me.group_4.Controls.Add(Me.group_4_3)
        Me.group_4.Controls.Add(Me.group_4_2)
        Me.group_4.Controls.Add(Me.group_4_1)
        Me.group_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_4.Location = New System.Drawing.Point(8, 3)
        Me.group_4.Name = "group_4"
        Me.group_4.Padding = New System.Windows.Forms.Padding(0)
        Me.group_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_4.Size = New System.Drawing.Size(609, 490)
        Me.group_4.TabIndex = 0
        Me.group_4.TabStop = False
        Me.group_4.Text = "4 Mulighet for arbeid"
        '
        'group_4_5
        '
        Me.group_4_5.Controls.Add(Me.Field_4_5_2)
        Me.group_4_5.Controls.Add(Me.Field_4_5_1)
        Me.group_4_5.Controls.Add(Me.label_4_5_2)
        Me.group_4_5.Controls.Add(Me.label_4_5_1)
        Me.group_4_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.group_4_5.Location = New System.Drawing.Point(3, 432)
        Me.group_4_5.Name = "group_4_5"
        Me.group_4_5.Size = New System.Drawing.Size(602, 56)
        Me.group_4_5.TabIndex = 4
        Me.group_4_5.TabStop = False
        Me.group_4_5.Text = "4.5 Pasienten kan være i fullt arbeid ved bruk av reisetilskudd"
        '
        'Field_4_5_2
        '
        Me.Field_4_5_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_5_2.Checked = False
        Me.Field_4_5_2.Location = New System.Drawing.Point(124, 31)
        Me.Field_4_5_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_5_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_5_2.Name = "Field_4_5_2"
        Me.Field_4_5_2.ShowCheckBox = True
        Me.Field_4_5_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_5_2.TabIndex = 3
        '
        'Field_4_5_1
        '
        Me.Field_4_5_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_5_1.Checked = False
        Me.Field_4_5_1.Location = New System.Drawing.Point(6, 31)
        Me.Field_4_5_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_5_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_5_1.Name = "Field_4_5_1"
        Me.Field_4_5_1.ShowCheckBox = True
        Me.Field_4_5_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_5_1.TabIndex = 1
        '
        'label_4_5_2
        '
        Me.label_4_5_2.BorderColor = System.Drawing.Color.Black
        Me.label_4_5_2.BorderWidth = 1
        Me.label_4_5_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_5_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_4_5_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_5_2.Location = New System.Drawing.Point(124, 16)
        Me.label_4_5_2.Name = "label_4_5_2"
        Me.label_4_5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_5_2.Size = New System.Drawing.Size(97, 17)
        Me.label_4_5_2.TabIndex = 2
        Me.label_4_5_2.Text = "4.5.2  t. o. m."
        '
        'label_4_5_1
        '
        Me.label_4_5_1.BorderColor = System.Drawing.Color.Black
        Me.label_4_5_1.BorderWidth = 1
        Me.label_4_5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_5_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_4_5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_5_1.Location = New System.Drawing.Point(6, 16)
        Me.label_4_5_1.Name = "label_4_5_1"
        Me.label_4_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_5_1.Size = New System.Drawing.Size(97, 17)
        Me.label_4_5_1.TabIndex = 0
        Me.label_4_5_1.Text = "4.5.1  f. o. m."
        '
        'group_4_4
        '
        Me.group_4_4.Controls.Add(Me.Field_4_4_3)
        Me.group_4_4.Controls.Add(Me.label_4_4_3)
        Me.group_4_4.Controls.Add(Me.Field_4_4_2)
        Me.group_4_4.Controls.Add(Me.Field_4_4_1)
        Me.group_4_4.Controls.Add(Me.label_4_4_2)
        Me.group_4_4.Controls.Add(Me.label_4_4_1)
        Me.group_4_4.Location = New System.Drawing.Point(3, 351)
        Me.group_4_4.Name = "group_4_4"
        Me.group_4_4.Size = New System.Drawing.Size(602, 80)
        Me.group_4_4.TabIndex = 3
        Me.group_4_4.TabStop = False
        Me.group_4_4.Text = "4.4 Pasienten kan ikke være i arbeid på behandlingsdager"
        '
        'Field_4_4_3
        '
        Me.Field_4_4_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_4_4_3, True)
        Me.Field_4_4_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_4_4_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_4_4_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_4_4_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_4_4_3.Location = New System.Drawing.Point(250, 54)
        Me.Field_4_4_3.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_4_4_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_4_4_3, 0)
        Me.Field_4_4_3.Name = "Field_4_4_3"
        Me.Field_4_4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_4_3.Size = New System.Drawing.Size(200, 20)
        Me.Field_4_4_3.TabIndex = 5
        '
        'label_4_4_3
        '
        Me.label_4_4_3.BorderColor = System.Drawing.Color.Black
        Me.label_4_4_3.BorderWidth = 1
        Me.label_4_4_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_4_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_4_3.Location = New System.Drawing.Point(6, 57)
        Me.label_4_4_3.Name = "label_4_4_3"
        Me.label_4_4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_4_3.Size = New System.Drawing.Size(250, 17)
        Me.label_4_4_3.TabIndex = 4
        Me.label_4_4_3.Text = "4.4.3 Oppgi antall dager i uken i perioden:"
        '
        'Field_4_4_2
        '
        Me.Field_4_4_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_4_2.Checked = False
        Me.Field_4_4_2.Location = New System.Drawing.Point(124, 31)
        Me.Field_4_4_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_4_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_4_2.Name = "Field_4_4_2"
        Me.Field_4_4_2.ShowCheckBox = True
        Me.Field_4_4_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_4_2.TabIndex = 3
        '
        'Field_4_4_1
        '
        Me.Field_4_4_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_4_1.Checked = False
        Me.Field_4_4_1.Location = New System.Drawing.Point(6, 31)
        Me.Field_4_4_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_4_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_4_1.Name = "Field_4_4_1"
        Me.Field_4_4_1.ShowCheckBox = True
        Me.Field_4_4_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_4_1.TabIndex = 1
        '
        'label_4_4_2
        '
        Me.label_4_4_2.BorderColor = System.Drawing.Color.Black
        Me.label_4_4_2.BorderWidth = 1
        Me.label_4_4_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_4_2.Location = New System.Drawing.Point(124, 16)
        Me.label_4_4_2.Name = "label_4_4_2"
        Me.label_4_4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_4_2.Size = New System.Drawing.Size(97, 17)
        Me.label_4_4_2.TabIndex = 2
        Me.label_4_4_2.Text = "4.4.2  t. o. m."
        '
        'label_4_4_1
        '
        Me.label_4_4_1.BorderColor = System.Drawing.Color.Black
        Me.label_4_4_1.BorderWidth = 1
        Me.label_4_4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_4_1.Location = New System.Drawing.Point(6, 16)
        Me.label_4_4_1.Name = "label_4_4_1"
        Me.label_4_4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_4_1.Size = New System.Drawing.Size(97, 17)
        Me.label_4_4_1.TabIndex = 0
        Me.label_4_4_1.Text = "4.4.1  f. o. m."
        '
        'group_4_3
        '
        Me.group_4_3.Controls.Add(Me.Field_4_3_4)
        Me.group_4_3.Controls.Add(Me.Field_4_3_3)
        Me.group_4_3.Controls.Add(Me.Field_4_3_2)
        Me.group_4_3.Controls.Add(Me.Field_4_3_1)
        Me.group_4_3.Controls.Add(Me.label_4_3_2)
        Me.group_4_3.Controls.Add(Me.label_4_3_1)
        Me.group_4_3.Location = New System.Drawing.Point(3, 254)
        Me.group_4_3.Name = "group_4_3"
        Me.group_4_3.Size = New System.Drawing.Size(602, 96)
        Me.group_4_3.TabIndex = 2
        Me.group_4_3.TabStop = False
        Me.group_4_3.Text = "4.3 Pasienten kan ikke være i arbeid (100 prosent sykmelding)"
        '
        'Field_4_3_4
        '
        Me.Field_4_3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_4_3_4.DockingControl = Nothing
        Me.Field_4_3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_4_3_4.Location = New System.Drawing.Point(6, 75)
        Me.Field_4_3_4.Name = "Field_4_3_4"
        Me.Field_4_3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_3_4.Size = New System.Drawing.Size(387, 17)
        Me.Field_4_3_4.TabIndex = 5
        Me.Field_4_3_4.Text = "4.3.4 Og forhold på arbeidsplassen vanskeliggjør arbeidsrelatert aktivitet"
        Me.Field_4_3_4.UseVisualStyleBackColor = False
        '
        'Field_4_3_3
        '
        Me.Field_4_3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_4_3_3.DockingControl = Nothing
        Me.Field_4_3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_4_3_3.Location = New System.Drawing.Point(6, 57)
        Me.Field_4_3_3.Name = "Field_4_3_3"
        Me.Field_4_3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_3_3.Size = New System.Drawing.Size(387, 17)
        Me.Field_4_3_3.TabIndex = 4
        Me.Field_4_3_3.Text = "4.3.3 Medisinske årsaker hindrer arbeidsrelatert aktivitet"
        Me.Field_4_3_3.UseVisualStyleBackColor = False
        '
        'Field_4_3_2
        '
        Me.Field_4_3_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_3_2.Checked = False
        Me.Field_4_3_2.Location = New System.Drawing.Point(124, 31)
        Me.Field_4_3_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_3_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_3_2.Name = "Field_4_3_2"
        Me.Field_4_3_2.ShowCheckBox = True
        Me.Field_4_3_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_3_2.TabIndex = 3
        '
        'Field_4_3_1
        '
        Me.Field_4_3_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_3_1.Checked = False
        Me.Field_4_3_1.Location = New System.Drawing.Point(6, 31)
        Me.Field_4_3_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_3_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_3_1.Name = "Field_4_3_1"
        Me.Field_4_3_1.ShowCheckBox = True
        Me.Field_4_3_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_3_1.TabIndex = 1
        '
        'label_4_3_2
        '
        Me.label_4_3_2.BorderColor = System.Drawing.Color.Black
        Me.label_4_3_2.BorderWidth = 1
        Me.label_4_3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_3_2.Location = New System.Drawing.Point(124, 16)
        Me.label_4_3_2.Name = "label_4_3_2"
        Me.label_4_3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_3_2.Size = New System.Drawing.Size(97, 17)
        Me.label_4_3_2.TabIndex = 2
        Me.label_4_3_2.Text = "4.3.2  t. o. m."
        '
        'label_4_3_1
        '
        Me.label_4_3_1.BorderColor = System.Drawing.Color.Black
        Me.label_4_3_1.BorderWidth = 1
        Me.label_4_3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_3_1.Location = New System.Drawing.Point(6, 16)
        Me.label_4_3_1.Name = "label_4_3_1"
        Me.label_4_3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_3_1.Size = New System.Drawing.Size(97, 17)
        Me.label_4_3_1.TabIndex = 0
        Me.label_4_3_1.Text = "4.3.1  f. o. m."
        '
        'group_4_2
        '
        Me.group_4_2.Controls.Add(Me.Field_4_2_4)
        Me.group_4_2.Controls.Add(Me.Field_4_2_3)
        Me.group_4_2.Controls.Add(Me.label_4_2_3)
        Me.group_4_2.Controls.Add(Me.Field_4_2_2)
        Me.group_4_2.Controls.Add(Me.Field_4_2_1)
        Me.group_4_2.Controls.Add(Me.label_4_2_2)
        Me.group_4_2.Controls.Add(Me.label_4_2_1)
        Me.group_4_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.group_4_2.Location = New System.Drawing.Point(3, 135)
        Me.group_4_2.Name = "group_4_2"
        Me.group_4_2.Size = New System.Drawing.Size(602, 118)
        Me.group_4_2.TabIndex = 1
        Me.group_4_2.TabStop = False
        Me.group_4_2.Text = "4.2 Pasienten kan være delvis i arbeid (gradert sykmelding)"
        '
        'Field_4_2_4
        '
        Me.Field_4_2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_4_2_4.DockingControl = Nothing
        Me.Field_4_2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_4_2_4.Location = New System.Drawing.Point(260, 52)
        Me.Field_4_2_4.MaximumSize = New System.Drawing.Size(290, 40)
        Me.Field_4_2_4.Name = "Field_4_2_4"
        Me.Field_4_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_2_4.Size = New System.Drawing.Size(290, 40)
        Me.Field_4_2_4.TabIndex = 6
        Me.Field_4_2_4.Text = "4.2.4 Pasienten kan være i delvis arbeid ved bruk av reisetilskudd"
        Me.Field_4_2_4.UseVisualStyleBackColor = False
        '
        'Field_4_2_3
        '
        Me.Field_4_2_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_4_2_3, True)
        Me.Field_4_2_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_4_2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_4_2_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_4_2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_4_2_3.Location = New System.Drawing.Point(6, 73)
        Me.Field_4_2_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_4_2_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_4_2_3, 0)
        Me.Field_4_2_3.Name = "Field_4_2_3"
        Me.Field_4_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_2_3.Size = New System.Drawing.Size(200, 20)
        Me.Field_4_2_3.TabIndex = 5
        '
        'label_4_2_3
        '
        Me.label_4_2_3.BorderColor = System.Drawing.Color.Black
        Me.label_4_2_3.BorderWidth = 1
        Me.label_4_2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_2_3.Location = New System.Drawing.Point(6, 57)
        Me.label_4_2_3.Name = "label_4_2_3"
        Me.label_4_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_2_3.Size = New System.Drawing.Size(272, 17)
        Me.label_4_2_3.TabIndex = 4
        Me.label_4_2_3.Text = "4.2.3 Oppgi grad for sykmelding:"
        '
        'Field_4_2_2
        '
        Me.Field_4_2_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_2_2.Checked = False
        Me.Field_4_2_2.Location = New System.Drawing.Point(124, 31)
        Me.Field_4_2_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_2_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_2_2.Name = "Field_4_2_2"
        Me.Field_4_2_2.ShowCheckBox = True
        Me.Field_4_2_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_2_2.TabIndex = 3
        '
        'Field_4_2_1
        '
        Me.Field_4_2_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_2_1.Checked = False
        Me.Field_4_2_1.Location = New System.Drawing.Point(6, 31)
        Me.Field_4_2_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_2_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_2_1.Name = "Field_4_2_1"
        Me.Field_4_2_1.ShowCheckBox = True
        Me.Field_4_2_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_2_1.TabIndex = 1
        '
        'label_4_2_2
        '
        Me.label_4_2_2.BorderColor = System.Drawing.Color.Black
        Me.label_4_2_2.BorderWidth = 1
        Me.label_4_2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_2_2.Location = New System.Drawing.Point(124, 16)
        Me.label_4_2_2.Name = "label_4_2_2"
        Me.label_4_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_2_2.Size = New System.Drawing.Size(97, 17)
        Me.label_4_2_2.TabIndex = 2
        Me.label_4_2_2.Text = "4.2.2  t. o. m."
        '
        'label_4_2_1
        '
        Me.label_4_2_1.BorderColor = System.Drawing.Color.Black
        Me.label_4_2_1.BorderWidth = 1
        Me.label_4_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_2_1.Location = New System.Drawing.Point(6, 16)
        Me.label_4_2_1.Name = "label_4_2_1"
        Me.label_4_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_2_1.Size = New System.Drawing.Size(97, 17)
        Me.label_4_2_1.TabIndex = 0
        Me.label_4_2_1.Text = "4.2.1  f. o. m."
        '
        'group_4_1
        '
        Me.group_4_1.Controls.Add(Me.Field_4_1_3)
        Me.group_4_1.Controls.Add(Me.label_4_1_3)
        Me.group_4_1.Controls.Add(Me.Field_4_1_2)
        Me.group_4_1.Controls.Add(Me.Field_4_1_1)
        Me.group_4_1.Controls.Add(Me.label_4_1_2)
        Me.group_4_1.Controls.Add(Me.label_4_1_1)
        Me.group_4_1.Location = New System.Drawing.Point(4, 16)
        Me.group_4_1.Name = "group_4_1"
        Me.group_4_1.Size = New System.Drawing.Size(602, 118)
        Me.group_4_1.TabIndex = 0
        Me.group_4_1.TabStop = False
        Me.group_4_1.Text = "4.1 Pasienten kan benytte avventende sykmelding"
        '
        'Field_4_1_3
        '
        Me.Field_4_1_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_4_1_3, True)
        Me.Field_4_1_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_4_1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_4_1_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_4_1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_4_1_3.Location = New System.Drawing.Point(6, 73)
        Me.Field_4_1_3.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_4_1_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_4_1_3, 0)
        Me.Field_4_1_3.Multiline = True
        Me.Field_4_1_3.Name = "Field_4_1_3"
        Me.Field_4_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_1_3.Size = New System.Drawing.Size(576, 40)
        Me.Field_4_1_3.TabIndex = 5
        '
        'label_4_1_3
        '
        Me.label_4_1_3.BorderColor = System.Drawing.Color.Black
        Me.label_4_1_3.BorderWidth = 1
        Me.label_4_1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_1_3.Location = New System.Drawing.Point(6, 57)
        Me.label_4_1_3.Name = "label_4_1_3"
        Me.label_4_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_1_3.Size = New System.Drawing.Size(272, 17)
        Me.label_4_1_3.TabIndex = 4
        Me.label_4_1_3.Text = "4.1.3 Innspill til arbeidsgiver om tilrettelegging:"
        '
        'Field_4_1_2
        '
        Me.Field_4_1_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_1_2.Checked = False
        Me.Field_4_1_2.Location = New System.Drawing.Point(124, 31)
        Me.Field_4_1_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_1_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_1_2.Name = "Field_4_1_2"
        Me.Field_4_1_2.ShowCheckBox = True
        Me.Field_4_1_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_1_2.TabIndex = 3
        '
        'Field_4_1_1
        '
        Me.Field_4_1_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_1_1.Checked = False
        Me.Field_4_1_1.Location = New System.Drawing.Point(6, 31)
        Me.Field_4_1_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_1_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_1_1.Name = "Field_4_1_1"
        Me.Field_4_1_1.ShowCheckBox = True
        Me.Field_4_1_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_1_1.TabIndex = 1
        '
        'label_4_1_2
        '
        Me.label_4_1_2.BorderColor = System.Drawing.Color.Black
        Me.label_4_1_2.BorderWidth = 1
        Me.label_4_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_1_2.Location = New System.Drawing.Point(124, 16)
        Me.label_4_1_2.Name = "label_4_1_2"
        Me.label_4_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_1_2.Size = New System.Drawing.Size(97, 17)
        Me.label_4_1_2.TabIndex = 2
        Me.label_4_1_2.Text = "4.1.2  t. o. m."
        '
        'label_4_1_1
        '
        Me.label_4_1_1.BorderColor = System.Drawing.Color.Black
        Me.label_4_1_1.BorderWidth = 1
        Me.label_4_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_4_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_4_1_1.Location = New System.Drawing.Point(6, 16)
        Me.label_4_1_1.Name = "label_4_1_1"
        Me.label_4_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_4_1_1.Size = New System.Drawing.Size(97, 17)
        Me.label_4_1_1.TabIndex = 0
        Me.label_4_1_1.Text = "4.1.1  f. o. m."
        '
        'group_5
        '
        Me.group_5.Controls.Add(Me.Field_5_1)
        Me.group_5.Controls.Add(Me.Field_5_1_1)
        Me.group_5.Controls.Add(Me.label_5_1_1)
        Me.group_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_5.Location = New System.Drawing.Point(8, 496)
        Me.group_5.Name = "group_5"
        Me.group_5.Padding = New System.Windows.Forms.Padding(0)
        Me.group_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_5.Size = New System.Drawing.Size(609, 100)
        Me.group_5.TabIndex = 1
        Me.group_5.TabStop = False
        Me.group_5.Text = "5 Friskmelding/Prognose"
        '
        'Field_5_1
        '
        Me.Field_5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_5_1.DockingControl = Nothing
        Me.Field_5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_5_1.Location = New System.Drawing.Point(6, 15)
        Me.Field_5_1.Name = "Field_5_1"
        Me.Field_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_5_1.Size = New System.Drawing.Size(387, 17)
        Me.Field_5_1.TabIndex = 0
        Me.Field_5_1.Text = "5.1 Pasienten er 100 prosent arbeidsfør etter denne perioden"
        Me.Field_5_1.UseVisualStyleBackColor = False
        '
        'Field_5_1_1
        '
        Me.Field_5_1_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_5_1_1, True)
        Me.Field_5_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_5_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_5_1_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_5_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_5_1_1.Location = New System.Drawing.Point(6, 48)
        Me.Field_5_1_1.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_5_1_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_5_1_1, 0)
        Me.Field_5_1_1.Multiline = True
        Me.Field_5_1_1.Name = "Field_5_1_1"
        Me.Field_5_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_5_1_1.Size = New System.Drawing.Size(584, 48)
        Me.Field_5_1_1.TabIndex = 2
        '
        'label_5_1_1
        '
        Me.label_5_1_1.BorderColor = System.Drawing.Color.Black
        Me.label_5_1_1.BorderWidth = 1
        Me.label_5_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_5_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_5_1_1.Location = New System.Drawing.Point(6, 33)
        Me.label_5_1_1.Name = "label_5_1_1"
        Me.label_5_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_5_1_1.Size = New System.Drawing.Size(593, 17)
        Me.label_5_1_1.TabIndex = 1
        Me.label_5_1_1.Text = "5.1.1 Beskriv eventuelle hensyn som må tas på arbeidsplassen:"
        '
        '_SSTab1_TabPage4
        '
        Me._SSTab1_TabPage4.Controls.Add(Me.group_11)
        Me._SSTab1_TabPage4.Controls.Add(Me.group_9)
        Me._SSTab1_TabPage4.Controls.Add(Me.group_7)
        Me._SSTab1_TabPage4.Controls.Add(Me.group_8)
        Me._SSTab1_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage4.TabIndex = 4
        Me._SSTab1_TabPage4.Text = "Punkt 7 - 11"
        '
        'group_11
        '
        Me.group_11.Controls.Add(Me.Field_11_1)
        Me.group_11.Controls.Add(Me.label_11_1)
        Me.group_11.Controls.Add(Me.Field_11_2)
        Me.group_11.Controls.Add(Me.label_11_2)
        Me.group_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_11.Location = New System.Drawing.Point(8, 413)
        Me.group_11.Name = "group_11"
        Me.group_11.Padding = New System.Windows.Forms.Padding(0)
        Me.group_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_11.Size = New System.Drawing.Size(616, 116)
        Me.group_11.TabIndex = 3
        Me.group_11.TabStop = False
        Me.group_11.Text = "11 Tilbakedatering"
        '
        'Field_11_1
        '
        Me.Field_11_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_11_1.Checked = False
        Me.Field_11_1.Location = New System.Drawing.Point(406, 16)
        Me.Field_11_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_11_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_11_1.Name = "Field_11_1"
        Me.Field_11_1.ShowCheckBox = True
        Me.Field_11_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_11_1.TabIndex = 1
        '
        'label_11_1
        '
        Me.label_11_1.Location = New System.Drawing.Point(6, 16)
        Me.label_11_1.Name = "label_11_1"
        Me.label_11_1.Size = New System.Drawing.Size(400, 34)
        Me.label_11_1.TabIndex = 0
        Me.label_11_1.Text = "11.1 Hvis denne sykmeldingen er tilbakedatert, oppgi dato for dokumenterbar kont" &
    "akt med pasienten (Kan leses av arbeidsgiver):"
        '
        'Field_11_2
        '
        Me.Field_11_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_11_2, True)
        Me.Field_11_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_11_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_11_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_11_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_11_2.Location = New System.Drawing.Point(6, 63)
        Me.Field_11_2.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_11_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_11_2, 0)
        Me.Field_11_2.Multiline = True
        Me.Field_11_2.Name = "Field_11_2"
        Me.Field_11_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_11_2.Size = New System.Drawing.Size(590, 48)
        Me.Field_11_2.TabIndex = 3
        '
        'label_11_2
        '
        Me.label_11_2.BorderColor = System.Drawing.Color.Black
        Me.label_11_2.BorderWidth = 1
        Me.label_11_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_11_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_11_2.Location = New System.Drawing.Point(6, 48)
        Me.label_11_2.Name = "label_11_2"
        Me.label_11_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_11_2.Size = New System.Drawing.Size(355, 17)
        Me.label_11_2.TabIndex = 2
        Me.label_11_2.Text = "11.2 Pasienten har ikke kunnet ivareta egne intresser. Begrunn:"
        '
        'group_9
        '
        Me.group_9.Controls.Add(Me.Field_9_1)
        Me.group_9.Controls.Add(Me.label_9_1)
        Me.group_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_9.Location = New System.Drawing.Point(8, 330)
        Me.group_9.Name = "group_9"
        Me.group_9.Padding = New System.Windows.Forms.Padding(0)
        Me.group_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_9.Size = New System.Drawing.Size(616, 82)
        Me.group_9.TabIndex = 2
        Me.group_9.TabStop = False
        Me.group_9.Text = "9 Melding til arbeidsgiver"
        '
        'Field_9_1
        '
        Me.Field_9_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_9_1, True)
        Me.Field_9_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_9_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_9_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_9_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_9_1.Location = New System.Drawing.Point(6, 31)
        Me.Field_9_1.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_9_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_9_1, 0)
        Me.Field_9_1.Multiline = True
        Me.Field_9_1.Name = "Field_9_1"
        Me.Field_9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_9_1.Size = New System.Drawing.Size(590, 48)
        Me.Field_9_1.TabIndex = 1
        '
        'label_9_1
        '
        Me.label_9_1.BorderColor = System.Drawing.Color.Black
        Me.label_9_1.BorderWidth = 1
        Me.label_9_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_9_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_9_1.Location = New System.Drawing.Point(6, 16)
        Me.label_9_1.Name = "label_9_1"
        Me.label_9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_9_1.Size = New System.Drawing.Size(267, 17)
        Me.label_9_1.TabIndex = 0
        Me.label_9_1.Text = "9.1 Andre innspill til arbeidsgiver:"
        '
        'group_7
        '
        Me.group_7.Controls.Add(Me.Field_7_3)
        Me.group_7.Controls.Add(Me.label_7_3)
        Me.group_7.Controls.Add(Me.Field_7_2)
        Me.group_7.Controls.Add(Me.label_7_2)
        Me.group_7.Controls.Add(Me.label_7_1)
        Me.group_7.Controls.Add(Me.Field_7_1)
        Me.group_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_7.Location = New System.Drawing.Point(8, 3)
        Me.group_7.Name = "group_7"
        Me.group_7.Padding = New System.Windows.Forms.Padding(0)
        Me.group_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_7.Size = New System.Drawing.Size(616, 220)
        Me.group_7.TabIndex = 0
        Me.group_7.TabStop = False
        Me.group_7.Text = "7 Hva skal til for å bedre arbeidsevnen?"
        '
        'Field_7_3
        '
        Me.Field_7_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_7_3, True)
        Me.Field_7_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_7_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_7_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_7_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_7_3.Location = New System.Drawing.Point(6, 169)
        Me.Field_7_3.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_7_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_7_3, 0)
        Me.Field_7_3.Multiline = True
        Me.Field_7_3.Name = "Field_7_3"
        Me.Field_7_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_7_3.Size = New System.Drawing.Size(590, 48)
        Me.Field_7_3.TabIndex = 5
        '
        'label_7_3
        '
        Me.label_7_3.Location = New System.Drawing.Point(6, 154)
        Me.label_7_3.Name = "label_7_3"
        Me.label_7_3.Size = New System.Drawing.Size(555, 17)
        Me.label_7_3.TabIndex = 4
        Me.label_7_3.Text = "7.3 Eventuelle andre innspill til NAV. Beskriv:"
        '
        'Field_7_2
        '
        Me.Field_7_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_7_2, True)
        Me.Field_7_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_7_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_7_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_7_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_7_2.Location = New System.Drawing.Point(6, 102)
        Me.Field_7_2.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_7_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_7_2, 0)
        Me.Field_7_2.Multiline = True
        Me.Field_7_2.Name = "Field_7_2"
        Me.Field_7_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_7_2.Size = New System.Drawing.Size(590, 48)
        Me.Field_7_2.TabIndex = 3
        '
        'label_7_2
        '
        Me.label_7_2.Location = New System.Drawing.Point(6, 86)
        Me.label_7_2.Name = "label_7_2"
        Me.label_7_2.Size = New System.Drawing.Size(555, 17)
        Me.label_7_2.TabIndex = 2
        Me.label_7_2.Text = "7.2 Tiltak i regi av NAV. Beskriv. (Hvis det er behov for bistand fra NAV nå, bru" &
    "k felt 8.):"
        '
        'label_7_1
        '
        Me.label_7_1.Location = New System.Drawing.Point(6, 16)
        Me.label_7_1.Name = "label_7_1"
        Me.label_7_1.Size = New System.Drawing.Size(555, 17)
        Me.label_7_1.TabIndex = 0
        Me.label_7_1.Text = "7.1 Tilrettelegging/hensyn som bør tas på arbeidsplassen. Beskriv (Kan leses av ar" &
    "beidsgiver):"
        '
        'Field_7_1
        '
        Me.Field_7_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_7_1, True)
        Me.Field_7_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_7_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_7_1, OPUS.UI.General.FieldType.Standard)
        Me.Field_7_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_7_1.Location = New System.Drawing.Point(6, 33)
        Me.Field_7_1.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_7_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_7_1, 0)
        Me.Field_7_1.Multiline = True
        Me.Field_7_1.Name = "Field_7_1"
        Me.Field_7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_7_1.Size = New System.Drawing.Size(590, 48)
        Me.Field_7_1.TabIndex = 1
        '
        'group_8
        '
        Me.group_8.Controls.Add(Me.Field_8_2)
        Me.group_8.Controls.Add(Me.Field_8_1)
        Me.group_8.Controls.Add(Me.label_8_2)
        Me.group_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_8.Location = New System.Drawing.Point(8, 226)
        Me.group_8.Name = "group_8"
        Me.group_8.Padding = New System.Windows.Forms.Padding(0)
        Me.group_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_8.Size = New System.Drawing.Size(616, 101)
        Me.group_8.TabIndex = 1
        Me.group_8.TabStop = False
        Me.group_8.Text = "8 Melding til NAV"
        '
        'Field_8_2
        '
        Me.Field_8_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_8_2, True)
        Me.Field_8_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_8_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_8_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_8_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_8_2.Location = New System.Drawing.Point(6, 50)
        Me.Field_8_2.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.Field_8_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_8_2, 0)
        Me.Field_8_2.Multiline = True
        Me.Field_8_2.Name = "Field_8_2"
        Me.Field_8_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_2.Size = New System.Drawing.Size(590, 48)
        Me.Field_8_2.TabIndex = 2
        '
        'Field_8_1
        '
        Me.Field_8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1.DockingControl = Nothing
        Me.Field_8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1.Location = New System.Drawing.Point(6, 16)
        Me.Field_8_1.Name = "Field_8_1"
        Me.Field_8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1.Size = New System.Drawing.Size(245, 17)
        Me.Field_8_1.TabIndex = 0
        Me.Field_8_1.Text = "8.1 Ønskes bistand fra NAV nå?"
        Me.Field_8_1.UseVisualStyleBackColor = False
        '
        'label_8_2
        '
        Me.label_8_2.BorderColor = System.Drawing.Color.Black
        Me.label_8_2.BorderWidth = 1
        Me.label_8_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_8_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_8_2.Location = New System.Drawing.Point(4, 35)
        Me.label_8_2.Name = "label_8_2"
        Me.label_8_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_8_2.Size = New System.Drawing.Size(153, 17)
        Me.label_8_2.TabIndex = 1
        Me.label_8_2.Text = "8.2 Beskriv nærmere:"
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.group_12)
        Me._SSTab1_TabPage2.Controls.Add(Me.group_13)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Punkt 12"
        '
        'group_12
        '
        Me.group_12.Controls.Add(Me.Field_12_6)
        Me.group_12.Controls.Add(Me.Field_12_5)
        Me.group_12.Controls.Add(Me.Field_12_4)
        Me.group_12.Controls.Add(Me.label_12_6)
        Me.group_12.Controls.Add(Me.label_12_5)
        Me.group_12.Controls.Add(Me.label_12_2)
        Me.group_12.Controls.Add(Me.Field_12_2)
        Me.group_12.Controls.Add(Me.label_12_4)
        Me.group_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_12.Location = New System.Drawing.Point(8, 3)
        Me.group_12.Name = "group_12"
        Me.group_12.Padding = New System.Windows.Forms.Padding(0)
        Me.group_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_12.Size = New System.Drawing.Size(616, 100)
        Me.group_12.TabIndex = 0
        Me.group_12.TabStop = False
        Me.group_12.Text = "12 Bekreftelse"
        '
        'Field_12_6
        '
        Me.Field_12_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_12_6, True)
        Me.Field_12_6.BackColor = System.Drawing.SystemColors.Window
        Me.Field_12_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_12_6, OPUS.UI.General.FieldType.Standard)
        Me.Field_12_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_12_6.Location = New System.Drawing.Point(140, 73)
        Me.Field_12_6.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_12_6, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_12_6, 0)
        Me.Field_12_6.Name = "Field_12_6"
        Me.Field_12_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_12_6.Size = New System.Drawing.Size(450, 20)
        Me.Field_12_6.TabIndex = 7
        '
        'Field_12_5
        '
        Me.Field_12_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_12_5, True)
        Me.Field_12_5.BackColor = System.Drawing.SystemColors.Window
        Me.Field_12_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_12_5, OPUS.UI.General.FieldType.Standard)
        Me.Field_12_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_12_5.Location = New System.Drawing.Point(140, 53)
        Me.Field_12_5.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_12_5, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_12_5, 0)
        Me.Field_12_5.Name = "Field_12_5"
        Me.Field_12_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_12_5.Size = New System.Drawing.Size(350, 20)
        Me.Field_12_5.TabIndex = 5
        '
        'Field_12_4
        '
        Me.Field_12_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_12_4, True)
        Me.Field_12_4.BackColor = System.Drawing.SystemColors.Window
        Me.Field_12_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_12_4, OPUS.UI.General.FieldType.Standard)
        Me.Field_12_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_12_4.Location = New System.Drawing.Point(140, 33)
        Me.Field_12_4.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_12_4, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_12_4, 0)
        Me.Field_12_4.Name = "Field_12_4"
        Me.Field_12_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_12_4.Size = New System.Drawing.Size(350, 20)
        Me.Field_12_4.TabIndex = 3
        '
        'label_12_6
        '
        Me.label_12_6.BorderColor = System.Drawing.Color.Black
        Me.label_12_6.BorderWidth = 1
        Me.label_12_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_12_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_12_6.Location = New System.Drawing.Point(6, 76)
        Me.label_12_6.Name = "label_12_6"
        Me.label_12_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_12_6.Size = New System.Drawing.Size(120, 17)
        Me.label_12_6.TabIndex = 6
        Me.label_12_6.Text = "12.6 Adresse:"
        '
        'label_12_5
        '
        Me.label_12_5.BorderColor = System.Drawing.Color.Black
        Me.label_12_5.BorderWidth = 1
        Me.label_12_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_12_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_12_5.Location = New System.Drawing.Point(6, 56)
        Me.label_12_5.Name = "label_12_5"
        Me.label_12_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_12_5.Size = New System.Drawing.Size(120, 17)
        Me.label_12_5.TabIndex = 4
        Me.label_12_5.Text = "12.5 Telefon:"
        '
        'label_12_2
        '
        Me.label_12_2.Location = New System.Drawing.Point(6, 16)
        Me.label_12_2.Name = "label_12_2"
        Me.label_12_2.Size = New System.Drawing.Size(120, 17)
        Me.label_12_2.TabIndex = 0
        Me.label_12_2.Text = "12.2 Sykmelders navn:"
        '
        'Field_12_2
        '
        Me.Field_12_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_12_2, True)
        Me.Field_12_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_12_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_12_2, OPUS.UI.General.FieldType.Standard)
        Me.Field_12_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_12_2.Location = New System.Drawing.Point(140, 13)
        Me.Field_12_2.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_12_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_12_2, 0)
        Me.Field_12_2.Name = "Field_12_2"
        Me.Field_12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_12_2.Size = New System.Drawing.Size(450, 20)
        Me.Field_12_2.TabIndex = 1
        '
        'label_12_4
        '
        Me.label_12_4.BorderColor = System.Drawing.Color.Black
        Me.label_12_4.BorderWidth = 1
        Me.label_12_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_12_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_12_4.Location = New System.Drawing.Point(6, 36)
        Me.label_12_4.Name = "label_12_4"
        Me.label_12_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_12_4.Size = New System.Drawing.Size(120, 17)
        Me.label_12_4.TabIndex = 2
        Me.label_12_4.Text = "12.4 HPR-nummer:"
        '
        'group_13
        '
        Me.group_13.Controls.Add(Me.Label62)
        Me.group_13.Controls.Add(Me.Field_13_15)
        Me.group_13.Controls.Add(Me.Field_13_14_2)
        Me.group_13.Controls.Add(Me.Field_13_14_1)
        Me.group_13.Controls.Add(Me.Field_13_12_2)
        Me.group_13.Controls.Add(Me.Field_13_12_1)
        Me.group_13.Controls.Add(Me.Field_13_11)
        Me.group_13.Controls.Add(Me.Field_13_10)
        Me.group_13.Controls.Add(Me.Field_13_9)
        Me.group_13.Controls.Add(Me.Field_13_7_2)
        Me.group_13.Controls.Add(Me.Field_13_7_1)
        Me.group_13.Controls.Add(Me.Field_13_5_3)
        Me.group_13.Controls.Add(Me.Field_13_5_2)
        Me.group_13.Controls.Add(Me.Field_13_5_1)
        Me.group_13.Controls.Add(Me.Field_13_4)
        Me.group_13.Controls.Add(Me.Field_13_3)
        Me.group_13.Controls.Add(Me.Field_13_1_8)
        Me.group_13.Controls.Add(Me.Field_13_1_7)
        Me.group_13.Controls.Add(Me.Field_13_1_6)
        Me.group_13.Controls.Add(Me.Field_13_1_5)
        Me.group_13.Controls.Add(Me.Field_13_1_4)
        Me.group_13.Controls.Add(Me.Field_13_1_3)
        Me.group_13.Controls.Add(Me.Field_13_1_2)
        Me.group_13.Controls.Add(Me.Field_13_1_1)
        Me.group_13.Controls.Add(Me.Field_13_2)
        Me.group_13.Controls.Add(Me.Field_13_6)
        Me.group_13.Controls.Add(Me.Field_13_8_1)
        Me.group_13.Controls.Add(Me.Field_13_8_2)
        Me.group_13.Controls.Add(Me.Field_13_13_1)
        Me.group_13.Controls.Add(Me.Field_13_13_2)
        Me.group_13.Controls.Add(Me.Label61)
        Me.group_13.Controls.Add(Me.Label60)
        Me.group_13.Controls.Add(Me.label_13_14)
        Me.group_13.Controls.Add(Me.label_13_13)
        Me.group_13.Controls.Add(Me.Label57)
        Me.group_13.Controls.Add(Me.Label56)
        Me.group_13.Controls.Add(Me.label_13_12)
        Me.group_13.Controls.Add(Me.label_13_8)
        Me.group_13.Controls.Add(Me.Label53)
        Me.group_13.Controls.Add(Me.Label52)
        Me.group_13.Controls.Add(Me.label_13_7)
        Me.group_13.Controls.Add(Me.label_13_6)
        Me.group_13.Controls.Add(Me.label_13_5_3)
        Me.group_13.Controls.Add(Me.Label48)
        Me.group_13.Controls.Add(Me.Label47)
        Me.group_13.Controls.Add(Me.label_13_5)
        Me.group_13.Controls.Add(Me.label_13_3_b)
        Me.group_13.Controls.Add(Me.label_13_3)
        Me.group_13.Controls.Add(Me.label_13_2)
        Me.group_13.Controls.Add(Me.label_13_1_8)
        Me.group_13.Controls.Add(Me.label_13_1)
        Me.group_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.group_13.Location = New System.Drawing.Point(3, 120)
        Me.group_13.Name = "group_13"
        Me.group_13.Padding = New System.Windows.Forms.Padding(0)
        Me.group_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.group_13.Size = New System.Drawing.Size(619, 420)
        Me.group_13.TabIndex = 1
        Me.group_13.TabStop = False
        Me.group_13.Text = "13 EGENERKLÆRING - Utbetaling av sykepenger forutsetter at alle felt under er utf" &
    "ylt"
        Me.group_13.Visible = False
        '
        'Label62
        '
        Me.Label62.BorderColor = System.Drawing.Color.Black
        Me.Label62.BorderWidth = 1
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label62.Location = New System.Drawing.Point(248, 360)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(353, 33)
        Me.Label62.TabIndex = 47
        Me.Label62.Text = "Hvis NAV utbetaler sykepengene, får de overført bankkontonummer fra skatteetaten."
        '
        'Field_13_15
        '
        Me.Field_13_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_13_15, True)
        Me.Field_13_15.BackColor = System.Drawing.SystemColors.Window
        Me.Field_13_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_13_15, OPUS.UI.General.FieldType.Standard)
        Me.Field_13_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_13_15.Location = New System.Drawing.Point(248, 376)
        Me.Field_13_15.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.Field_13_15, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_13_15, 0)
        Me.Field_13_15.Name = "Field_13_15"
        Me.Field_13_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_15.Size = New System.Drawing.Size(145, 20)
        Me.Field_13_15.TabIndex = 50
        Me.Field_13_15.Visible = False
        '
        'Field_13_14_2
        '
        Me.Field_13_14_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_14_2.DockingControl = Nothing
        Me.Field_13_14_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_14_2.Location = New System.Drawing.Point(216, 376)
        Me.Field_13_14_2.Name = "Field_13_14_2"
        Me.Field_13_14_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_14_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_14_2.TabIndex = 49
        Me.Field_13_14_2.UseVisualStyleBackColor = False
        '
        'Field_13_14_1
        '
        Me.Field_13_14_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_14_1.DockingControl = Nothing
        Me.Field_13_14_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_14_1.Location = New System.Drawing.Point(192, 376)
        Me.Field_13_14_1.Name = "Field_13_14_1"
        Me.Field_13_14_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_14_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_14_1.TabIndex = 48
        Me.Field_13_14_1.UseVisualStyleBackColor = False
        '
        'Field_13_12_2
        '
        Me.Field_13_12_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_12_2.DockingControl = Nothing
        Me.Field_13_12_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_12_2.Location = New System.Drawing.Point(368, 320)
        Me.Field_13_12_2.Name = "Field_13_12_2"
        Me.Field_13_12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_12_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_12_2.TabIndex = 41
        Me.Field_13_12_2.UseVisualStyleBackColor = False
        '
        'Field_13_12_1
        '
        Me.Field_13_12_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_12_1.DockingControl = Nothing
        Me.Field_13_12_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_12_1.Location = New System.Drawing.Point(344, 320)
        Me.Field_13_12_1.Name = "Field_13_12_1"
        Me.Field_13_12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_12_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_12_1.TabIndex = 40
        Me.Field_13_12_1.UseVisualStyleBackColor = False
        '
        'Field_13_11
        '
        Me.Field_13_11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_13_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_11.DockingControl = Nothing
        Me.Field_13_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_11.Location = New System.Drawing.Point(416, 256)
        Me.Field_13_11.Name = "Field_13_11"
        Me.Field_13_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_11.Size = New System.Drawing.Size(185, 33)
        Me.Field_13_11.TabIndex = 35
        Me.Field_13_11.Text = "13.11 Er du bosatt i utlandet?"
        Me.Field_13_11.UseVisualStyleBackColor = False
        '
        'Field_13_10
        '
        Me.Field_13_10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_13_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_10.DockingControl = Nothing
        Me.Field_13_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_10.Location = New System.Drawing.Point(216, 250)
        Me.Field_13_10.Name = "Field_13_10"
        Me.Field_13_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_10.Size = New System.Drawing.Size(195, 45)
        Me.Field_13_10.TabIndex = 34
        Me.Field_13_10.Text = "13.10 Har du midlertidig arbeid i Norge for utenlandsk arbeidsgiver?"
        Me.Field_13_10.UseVisualStyleBackColor = False
        '
        'Field_13_9
        '
        Me.Field_13_9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_13_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_9.DockingControl = Nothing
        Me.Field_13_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_9.Location = New System.Drawing.Point(8, 250)
        Me.Field_13_9.Name = "Field_13_9"
        Me.Field_13_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_9.Size = New System.Drawing.Size(190, 45)
        Me.Field_13_9.TabIndex = 33
        Me.Field_13_9.Text = "13.9 Har du arbeid utenfor Norge eller på utenlandsk registrert skip?"
        Me.Field_13_9.UseVisualStyleBackColor = False
        '
        'Field_13_7_2
        '
        Me.Field_13_7_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_7_2.DockingControl = Nothing
        Me.Field_13_7_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_7_2.Location = New System.Drawing.Point(328, 224)
        Me.Field_13_7_2.Name = "Field_13_7_2"
        Me.Field_13_7_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_7_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_7_2.TabIndex = 30
        Me.Field_13_7_2.UseVisualStyleBackColor = False
        '
        'Field_13_7_1
        '
        Me.Field_13_7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_7_1.DockingControl = Nothing
        Me.Field_13_7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_7_1.Location = New System.Drawing.Point(304, 224)
        Me.Field_13_7_1.Name = "Field_13_7_1"
        Me.Field_13_7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_7_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_7_1.TabIndex = 29
        Me.Field_13_7_1.UseVisualStyleBackColor = False
        '
        'Field_13_5_3
        '
        Me.Field_13_5_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_13_5_3, True)
        Me.Field_13_5_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_13_5_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_13_5_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_13_5_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_13_5_3.Location = New System.Drawing.Point(312, 176)
        Me.Field_13_5_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_13_5_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_13_5_3, 0)
        Me.Field_13_5_3.Name = "Field_13_5_3"
        Me.Field_13_5_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_5_3.Size = New System.Drawing.Size(89, 20)
        Me.Field_13_5_3.TabIndex = 22
        '
        'Field_13_5_2
        '
        Me.Field_13_5_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_5_2.DockingControl = Nothing
        Me.Field_13_5_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_5_2.Location = New System.Drawing.Point(280, 176)
        Me.Field_13_5_2.Name = "Field_13_5_2"
        Me.Field_13_5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_5_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_5_2.TabIndex = 21
        Me.Field_13_5_2.UseVisualStyleBackColor = False
        '
        'Field_13_5_1
        '
        Me.Field_13_5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_5_1.DockingControl = Nothing
        Me.Field_13_5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_5_1.Location = New System.Drawing.Point(256, 176)
        Me.Field_13_5_1.Name = "Field_13_5_1"
        Me.Field_13_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_5_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_13_5_1.TabIndex = 20
        Me.Field_13_5_1.UseVisualStyleBackColor = False
        '
        'Field_13_4
        '
        Me.Field_13_4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_13_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_4.DockingControl = Nothing
        Me.Field_13_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_4.Location = New System.Drawing.Point(456, 112)
        Me.Field_13_4.Name = "Field_13_4"
        Me.Field_13_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_4.Size = New System.Drawing.Size(135, 45)
        Me.Field_13_4.TabIndex = 15
        Me.Field_13_4.Text = "13.4 Er du sykmeldt i flere arbeidsforhold?"
        Me.Field_13_4.UseVisualStyleBackColor = False
        '
        'Field_13_3
        '
        Me.Field_13_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_13_3, True)
        Me.Field_13_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_13_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_13_3, OPUS.UI.General.FieldType.Standard)
        Me.Field_13_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_13_3.Location = New System.Drawing.Point(336, 128)
        Me.Field_13_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_13_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_13_3, 0)
        Me.Field_13_3.Name = "Field_13_3"
        Me.Field_13_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_3.Size = New System.Drawing.Size(89, 20)
        Me.Field_13_3.TabIndex = 14
        '
        'Field_13_1_8
        '
        Me.Field_13_1_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_13_1_8, True)
        Me.Field_13_1_8.BackColor = System.Drawing.SystemColors.Window
        Me.Field_13_1_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_13_1_8, OPUS.UI.General.FieldType.Standard)
        Me.Field_13_1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_13_1_8.Location = New System.Drawing.Point(104, 80)
        Me.Field_13_1_8.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.Field_13_1_8, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_13_1_8, 0)
        Me.Field_13_1_8.Name = "Field_13_1_8"
        Me.Field_13_1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_8.Size = New System.Drawing.Size(145, 20)
        Me.Field_13_1_8.TabIndex = 9
        '
        'Field_13_1_7
        '
        Me.Field_13_1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_7.DockingControl = Nothing
        Me.Field_13_1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_7.Location = New System.Drawing.Point(8, 64)
        Me.Field_13_1_7.Name = "Field_13_1_7"
        Me.Field_13_1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_7.Size = New System.Drawing.Size(89, 33)
        Me.Field_13_1_7.TabIndex = 7
        Me.Field_13_1_7.Text = "Annet"
        Me.Field_13_1_7.UseVisualStyleBackColor = False
        '
        'Field_13_1_6
        '
        Me.Field_13_1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_6.DockingControl = Nothing
        Me.Field_13_1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_6.Location = New System.Drawing.Point(536, 32)
        Me.Field_13_1_6.Name = "Field_13_1_6"
        Me.Field_13_1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_6.Size = New System.Drawing.Size(70, 33)
        Me.Field_13_1_6.TabIndex = 6
        Me.Field_13_1_6.Text = "Frilanser"
        Me.Field_13_1_6.UseVisualStyleBackColor = False
        '
        'Field_13_1_5
        '
        Me.Field_13_1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_5.DockingControl = Nothing
        Me.Field_13_1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_5.Location = New System.Drawing.Point(424, 32)
        Me.Field_13_1_5.Name = "Field_13_1_5"
        Me.Field_13_1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_5.Size = New System.Drawing.Size(110, 50)
        Me.Field_13_1_5.TabIndex = 5
        Me.Field_13_1_5.Text = "Selvst. næringsdr. dagmamma"
        Me.Field_13_1_5.UseVisualStyleBackColor = False
        '
        'Field_13_1_4
        '
        Me.Field_13_1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_4.DockingControl = Nothing
        Me.Field_13_1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_4.Location = New System.Drawing.Point(304, 32)
        Me.Field_13_1_4.Name = "Field_13_1_4"
        Me.Field_13_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_4.Size = New System.Drawing.Size(120, 33)
        Me.Field_13_1_4.TabIndex = 4
        Me.Field_13_1_4.Text = "Jordbruker/fisker/ reindriftsutøver"
        Me.Field_13_1_4.UseVisualStyleBackColor = False
        '
        'Field_13_1_3
        '
        Me.Field_13_1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_3.DockingControl = Nothing
        Me.Field_13_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_3.Location = New System.Drawing.Point(192, 32)
        Me.Field_13_1_3.Name = "Field_13_1_3"
        Me.Field_13_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_3.Size = New System.Drawing.Size(110, 33)
        Me.Field_13_1_3.TabIndex = 3
        Me.Field_13_1_3.Text = "Selvstendig næringsdrivende"
        Me.Field_13_1_3.UseVisualStyleBackColor = False
        '
        'Field_13_1_2
        '
        Me.Field_13_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_2.DockingControl = Nothing
        Me.Field_13_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_2.Location = New System.Drawing.Point(104, 32)
        Me.Field_13_1_2.Name = "Field_13_1_2"
        Me.Field_13_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_2.Size = New System.Drawing.Size(90, 33)
        Me.Field_13_1_2.TabIndex = 2
        Me.Field_13_1_2.Text = "Arbeidsledig"
        Me.Field_13_1_2.UseVisualStyleBackColor = False
        '
        'Field_13_1_1
        '
        Me.Field_13_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_13_1_1.DockingControl = Nothing
        Me.Field_13_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_13_1_1.Location = New System.Drawing.Point(8, 32)
        Me.Field_13_1_1.Name = "Field_13_1_1"
        Me.Field_13_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_13_1_1.Size = New System.Drawing.Size(89, 33)
        Me.Field_13_1_1.TabIndex = 1
        Me.Field_13_1_1.Text = "Arbeidstaker"
        Me.Field_13_1_1.UseVisualStyleBackColor = False
        '
        'Field_13_2
        '
        Me.Field_13_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_13_2.Checked = False
        Me.Field_13_2.Location = New System.Drawing.Point(8, 128)
        Me.Field_13_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_13_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_13_2.Name = "Field_13_2"
        Me.Field_13_2.ShowCheckBox = True
        Me.Field_13_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_13_2.TabIndex = 11
        '
        'Field_13_6
        '
        Me.Field_13_6.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_13_6.Checked = False
        Me.Field_13_6.Location = New System.Drawing.Point(472, 176)
        Me.Field_13_6.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_13_6.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_13_6.Name = "Field_13_6"
        Me.Field_13_6.ShowCheckBox = True
        Me.Field_13_6.Size = New System.Drawing.Size(97, 20)
        Me.Field_13_6.TabIndex = 24
        '
        'Field_13_8_1
        '
        Me.Field_13_8_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_13_8_1.Checked = False
        Me.Field_13_8_1.Location = New System.Drawing.Point(400, 224)
        Me.Field_13_8_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_13_8_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_13_8_1.Name = "Field_13_8_1"
        Me.Field_13_8_1.ShowCheckBox = True
        Me.Field_13_8_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_13_8_1.TabIndex = 31
        '
        'Field_13_8_2
        '
        Me.Field_13_8_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_13_8_2.Checked = False
        Me.Field_13_8_2.Location = New System.Drawing.Point(504, 224)
        Me.Field_13_8_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_13_8_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_13_8_2.Name = "Field_13_8_2"
        Me.Field_13_8_2.ShowCheckBox = True
        Me.Field_13_8_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_13_8_2.TabIndex = 32
        '
        'Field_13_13_1
        '
        Me.Field_13_13_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_13_13_1.Checked = False
        Me.Field_13_13_1.Location = New System.Drawing.Point(400, 320)
        Me.Field_13_13_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_13_13_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_13_13_1.Name = "Field_13_13_1"
        Me.Field_13_13_1.ShowCheckBox = True
        Me.Field_13_13_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_13_13_1.TabIndex = 42
        '
        'Field_13_13_2
        '
        Me.Field_13_13_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_13_13_2.Checked = False
        Me.Field_13_13_2.Location = New System.Drawing.Point(504, 320)
        Me.Field_13_13_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_13_13_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_13_13_2.Name = "Field_13_13_2"
        Me.Field_13_13_2.ShowCheckBox = True
        Me.Field_13_13_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_13_13_2.TabIndex = 43
        '
        'Label61
        '
        Me.Label61.BorderColor = System.Drawing.Color.Black
        Me.Label61.BorderWidth = 1
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Location = New System.Drawing.Point(216, 360)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(25, 17)
        Me.Label61.TabIndex = 46
        Me.Label61.Text = "Nei"
        '
        'Label60
        '
        Me.Label60.BorderColor = System.Drawing.Color.Black
        Me.Label60.BorderWidth = 1
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(192, 360)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(25, 17)
        Me.Label60.TabIndex = 45
        Me.Label60.Text = "Ja"
        '
        'label_13_14
        '
        Me.label_13_14.BorderColor = System.Drawing.Color.Black
        Me.label_13_14.BorderWidth = 1
        Me.label_13_14.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_14.Location = New System.Drawing.Point(8, 360)
        Me.label_13_14.Name = "label_13_14"
        Me.label_13_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_14.Size = New System.Drawing.Size(182, 53)
        Me.label_13_14.TabIndex = 44
        Me.label_13_14.Text = "13.14 Mottar du lønn fra arbeidsgiver ut over arbeidsgiverperioden?"
        '
        'label_13_13
        '
        Me.label_13_13.BorderColor = System.Drawing.Color.Black
        Me.label_13_13.BorderWidth = 1
        Me.label_13_13.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_13.Location = New System.Drawing.Point(400, 304)
        Me.label_13_13.Name = "label_13_13"
        Me.label_13_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_13.Size = New System.Drawing.Size(201, 17)
        Me.label_13_13.TabIndex = 39
        Me.label_13_13.Text = "13.13 f.o.m.- t.o.m"
        '
        'Label57
        '
        Me.Label57.BorderColor = System.Drawing.Color.Black
        Me.Label57.BorderWidth = 1
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.Location = New System.Drawing.Point(368, 304)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(25, 17)
        Me.Label57.TabIndex = 38
        Me.Label57.Text = "Nei"
        '
        'Label56
        '
        Me.Label56.BorderColor = System.Drawing.Color.Black
        Me.Label56.BorderWidth = 1
        Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(344, 304)
        Me.Label56.Name = "Label56"
        Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label56.Size = New System.Drawing.Size(25, 17)
        Me.Label56.TabIndex = 37
        Me.Label56.Text = "Ja"
        '
        'label_13_12
        '
        Me.label_13_12.BorderColor = System.Drawing.Color.Black
        Me.label_13_12.BorderWidth = 1
        Me.label_13_12.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_12.Location = New System.Drawing.Point(8, 304)
        Me.label_13_12.Name = "label_13_12"
        Me.label_13_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_12.Size = New System.Drawing.Size(332, 41)
        Me.label_13_12.TabIndex = 36
        Me.label_13_12.Text = "13.12 Skal du oppholde deg i utlandet i det tidsrommet du krever sykepenger for?." &
    " Hvis ja, må du søke om å beholde sykepenger under utenlandsoppholdet"
        '
        'label_13_8
        '
        Me.label_13_8.BorderColor = System.Drawing.Color.Black
        Me.label_13_8.BorderWidth = 1
        Me.label_13_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_8.Location = New System.Drawing.Point(400, 208)
        Me.label_13_8.Name = "label_13_8"
        Me.label_13_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_8.Size = New System.Drawing.Size(201, 17)
        Me.label_13_8.TabIndex = 28
        Me.label_13_8.Text = "13.8 f.o.m.- t.o.m"
        '
        'Label53
        '
        Me.Label53.BorderColor = System.Drawing.Color.Black
        Me.Label53.BorderWidth = 1
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(328, 208)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(25, 17)
        Me.Label53.TabIndex = 27
        Me.Label53.Text = "Nei"
        '
        'Label52
        '
        Me.Label52.BorderColor = System.Drawing.Color.Black
        Me.Label52.BorderWidth = 1
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(304, 208)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(25, 17)
        Me.Label52.TabIndex = 26
        Me.Label52.Text = "Ja"
        '
        'label_13_7
        '
        Me.label_13_7.BorderColor = System.Drawing.Color.Black
        Me.label_13_7.BorderWidth = 1
        Me.label_13_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_7.Location = New System.Drawing.Point(8, 208)
        Me.label_13_7.Name = "label_13_7"
        Me.label_13_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_7.Size = New System.Drawing.Size(297, 45)
        Me.label_13_7.TabIndex = 25
        Me.label_13_7.Text = "13.7 Har du avviklet eller skal du avvikle permisjon eller ferie i det tidsrommet" &
    " du krever sykepenger for?"
        '
        'label_13_6
        '
        Me.label_13_6.BorderColor = System.Drawing.Color.Black
        Me.label_13_6.BorderWidth = 1
        Me.label_13_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_6.Location = New System.Drawing.Point(472, 160)
        Me.label_13_6.Name = "label_13_6"
        Me.label_13_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_6.Size = New System.Drawing.Size(145, 17)
        Me.label_13_6.TabIndex = 23
        Me.label_13_6.Text = "13.6 Arbeidsfør fra og med:"
        '
        'label_13_5_3
        '
        Me.label_13_5_3.BorderColor = System.Drawing.Color.Black
        Me.label_13_5_3.BorderWidth = 1
        Me.label_13_5_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_5_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_5_3.Location = New System.Drawing.Point(312, 160)
        Me.label_13_5_3.Name = "label_13_5_3"
        Me.label_13_5_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_5_3.Size = New System.Drawing.Size(165, 17)
        Me.label_13_5_3.TabIndex = 19
        Me.label_13_5_3.Text = "Evt. hvor mange timer per uke?"
        '
        'Label48
        '
        Me.Label48.BorderColor = System.Drawing.Color.Black
        Me.Label48.BorderWidth = 1
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(280, 160)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(25, 17)
        Me.Label48.TabIndex = 18
        Me.Label48.Text = "Nei"
        '
        'Label47
        '
        Me.Label47.BorderColor = System.Drawing.Color.Black
        Me.Label47.BorderWidth = 1
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(256, 160)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(25, 17)
        Me.Label47.TabIndex = 17
        Me.Label47.Text = "Ja"
        '
        'label_13_5
        '
        Me.label_13_5.BorderColor = System.Drawing.Color.Black
        Me.label_13_5.BorderWidth = 1
        Me.label_13_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_5.Location = New System.Drawing.Point(8, 160)
        Me.label_13_5.Name = "label_13_5"
        Me.label_13_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_5.Size = New System.Drawing.Size(244, 43)
        Me.label_13_5.TabIndex = 16
        Me.label_13_5.Text = "13.5 Har du utført arbeid hos arbeidsgiver nevnt i punkt 2.2 i den perioden du kre" &
    "ver sykepenger for?"
        '
        'label_13_3_b
        '
        Me.label_13_3_b.BorderColor = System.Drawing.Color.Black
        Me.label_13_3_b.BorderWidth = 1
        Me.label_13_3_b.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_3_b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_3_b.Location = New System.Drawing.Point(336, 112)
        Me.label_13_3_b.Name = "label_13_3_b"
        Me.label_13_3_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_3_b.Size = New System.Drawing.Size(120, 17)
        Me.label_13_3_b.TabIndex = 13
        Me.label_13_3_b.Text = "Antall timer per uke?"
        '
        'label_13_3
        '
        Me.label_13_3.BorderColor = System.Drawing.Color.Black
        Me.label_13_3.BorderWidth = 1
        Me.label_13_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_3.Location = New System.Drawing.Point(157, 112)
        Me.label_13_3.Name = "label_13_3"
        Me.label_13_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_3.Size = New System.Drawing.Size(177, 43)
        Me.label_13_3.TabIndex = 12
        Me.label_13_3.Text = "13.3 Hva utgjør normal arbeidstid hos arbeidsgiver nevnt i punkt 2.2 ?"
        '
        'label_13_2
        '
        Me.label_13_2.BorderColor = System.Drawing.Color.Black
        Me.label_13_2.BorderWidth = 1
        Me.label_13_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_2.Location = New System.Drawing.Point(4, 112)
        Me.label_13_2.Name = "label_13_2"
        Me.label_13_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_2.Size = New System.Drawing.Size(155, 27)
        Me.label_13_2.TabIndex = 10
        Me.label_13_2.Text = "13.2 Oppgi første fraværsdag:"
        '
        'label_13_1_8
        '
        Me.label_13_1_8.BorderColor = System.Drawing.Color.Black
        Me.label_13_1_8.BorderWidth = 1
        Me.label_13_1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_1_8.Location = New System.Drawing.Point(104, 64)
        Me.label_13_1_8.Name = "label_13_1_8"
        Me.label_13_1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_1_8.Size = New System.Drawing.Size(145, 17)
        Me.label_13_1_8.TabIndex = 8
        Me.label_13_1_8.Text = "Hvis annet, oppgi hva"
        '
        'label_13_1
        '
        Me.label_13_1.BorderColor = System.Drawing.Color.Black
        Me.label_13_1.BorderWidth = 1
        Me.label_13_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label_13_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_13_1.Location = New System.Drawing.Point(8, 16)
        Me.label_13_1.Name = "label_13_1"
        Me.label_13_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label_13_1.Size = New System.Drawing.Size(275, 17)
        Me.label_13_1.TabIndex = 0
        Me.label_13_1.Text = "13.1 Oppgi din yrkesstatus (sett ev. kryss for flere)"
        '
        'cmdOKSend
        '
        Me.cmdOKSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOKSend.BackColor = System.Drawing.Color.Transparent
        Me.cmdOKSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOKSend.DockingControl = Nothing
        Me.cmdOKSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOKSend.Location = New System.Drawing.Point(393, 645)
        Me.cmdOKSend.Name = "cmdOKSend"
        Me.cmdOKSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOKSend.Size = New System.Drawing.Size(81, 25)
        Me.cmdOKSend.TabIndex = 1000
        Me.cmdOKSend.Text = "&OK - Send"
        Me.cmdOKSend.UseVisualStyleBackColor = False
        '
        'frm_NAV0807_2019
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(655, 675)
        Me.Controls.Add(Me.cmdOKSend)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(36, 40)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_NAV0807_2019"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vurdering av arbeidsmulighet / sykemelding 2019"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.group_2.ResumeLayout(False)
        Me.group_2.PerformLayout()
        Me.group_3.ResumeLayout(False)
        Me.group_3_3.ResumeLayout(False)
        Me.group_3_3.PerformLayout()
        Me.group_3_2.ResumeLayout(False)
        Me.group_3_2.PerformLayout()
        Me.group_3_1.ResumeLayout(False)
        Me.group_3_1.PerformLayout()
        Me.group_1.ResumeLayout(False)
        Me.group_1.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.group_4.ResumeLayout(False)
        Me.group_4_5.ResumeLayout(False)
        Me.group_4_4.ResumeLayout(False)
        Me.group_4_4.PerformLayout()
        Me.group_4_3.ResumeLayout(False)
        Me.group_4_2.ResumeLayout(False)
        Me.group_4_2.PerformLayout()
        Me.group_4_1.ResumeLayout(False)
        Me.group_4_1.PerformLayout()
        Me.group_5.ResumeLayout(False)
        Me.group_5.PerformLayout()
        Me._SSTab1_TabPage4.ResumeLayout(False)
        Me.group_11.ResumeLayout(False)
        Me.group_11.PerformLayout()
        Me.group_9.ResumeLayout(False)
        Me.group_9.PerformLayout()
        Me.group_7.ResumeLayout(False)
        Me.group_7.PerformLayout()
        Me.group_8.ResumeLayout(False)
        Me.group_8.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me.group_12.ResumeLayout(False)
        Me.group_12.PerformLayout()
        Me.group_13.ResumeLayout(False)
        Me.group_13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
