Partial Class frm_NAV0807
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_NAV0807))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.SSTab1 = New OPUS.UI.General.OpusTabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox
        Me.Field_3_1_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_3_1_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label26 = New OPUS.UI.General.OpusLabel
        Me.Label25 = New OPUS.UI.General.OpusLabel
        Me.Label24 = New OPUS.UI.General.OpusLabel
        Me.Label23 = New OPUS.UI.General.OpusLabel
        Me.Label22 = New OPUS.UI.General.OpusLabel
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox
        Me.Field_2_9 = New OPUS.UI.General.OpusCheckBox
        Me.Field_2_6_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_2_5 = New OPUS.UI.General.OpusCheckBox
        Me.Field_2_4 = New OPUS.UI.General.OpusCheckBox
        Me.Field_2_3_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_2_3_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_2_2 = New OPUS.UI.General.OpusTextBox
        Me.Field_2_1 = New OPUS.UI.General.OpusTextBox
        Me.Field_2_6_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_2_7 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_2_8_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_2_8_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label20 = New OPUS.UI.General.OpusLabel
        Me.Label19 = New OPUS.UI.General.OpusLabel
        Me.Label18 = New OPUS.UI.General.OpusLabel
        Me.Label17 = New OPUS.UI.General.OpusLabel
        Me.Label16 = New OPUS.UI.General.OpusLabel
        Me.Label15 = New OPUS.UI.General.OpusLabel
        Me.Label13 = New OPUS.UI.General.OpusLabel
        Me.Label12 = New OPUS.UI.General.OpusLabel
        Me.Label11 = New OPUS.UI.General.OpusLabel
        Me.Label10 = New OPUS.UI.General.OpusLabel
        Me.Label14 = New OPUS.UI.General.OpusLabel
        Me.Label21 = New OPUS.UI.General.OpusLabel
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me.Field_1_9 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_8 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_7 = New OPUS.UI.General.OpusCheckBox
        Me.Field_1_6 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_5_2 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_5_1 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_4 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_3 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_2 = New OPUS.UI.General.OpusTextBox
        Me.Field_1_1 = New OPUS.UI.General.OpusTextBox
        Me.Field_0_3 = New OPUS.UI.General.OpusCheckBox
        Me.Field_0_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_0_1 = New OPUS.UI.General.OpusCheckBox
        Me.Label9 = New OPUS.UI.General.OpusLabel
        Me.Label8 = New OPUS.UI.General.OpusLabel
        Me.Label7 = New OPUS.UI.General.OpusLabel
        Me.Label6 = New OPUS.UI.General.OpusLabel
        Me.Label5 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.Frame7 = New OPUS.UI.General.OpusGroupBox
        Me.Field_7_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label40 = New OPUS.UI.General.OpusLabel
        Me.Frame4 = New OPUS.UI.General.OpusGroupBox
        Me.Label38 = New OPUS.UI.General.OpusLabel
        Me.Field_4_1a_3 = New OPUS.UI.General.OpusTextBox
        Me.Field_4_1b_3 = New OPUS.UI.General.OpusTextBox
        Me.Label33 = New OPUS.UI.General.OpusLabel
        Me.Label29 = New OPUS.UI.General.OpusLabel
        Me.Field_4_5 = New OPUS.UI.General.OpusCheckBox
        Me.Field_4_4_1 = New OPUS.UI.General.OpusTextBox
        Me.Field_4_1a_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_1a_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_2_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_2_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_1b_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_1b_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_3_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_3_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_4_3 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_4_4_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label37 = New OPUS.UI.General.OpusLabel
        Me.Label36 = New OPUS.UI.General.OpusLabel
        Me.Label35 = New OPUS.UI.General.OpusLabel
        Me.Label31 = New OPUS.UI.General.OpusLabel
        Me.Label34 = New OPUS.UI.General.OpusLabel
        Me.Label32 = New OPUS.UI.General.OpusLabel
        Me.Label30 = New OPUS.UI.General.OpusLabel
        Me.Label28 = New OPUS.UI.General.OpusLabel
        Me.Label27 = New OPUS.UI.General.OpusLabel
        Me.Frame5 = New OPUS.UI.General.OpusGroupBox
        Me.Field_5_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_5 = New OPUS.UI.General.OpusTextBox
        Me.Label39 = New OPUS.UI.General.OpusLabel
        Me.Frame6 = New OPUS.UI.General.OpusGroupBox
        Me.Field_6_6_3 = New OPUS.UI.General.OpusTextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Field_6_6_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_6_6_1 = New OPUS.UI.General.OpusCheckBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Field_6_5_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_6_5_1 = New OPUS.UI.General.OpusCheckBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.Field_6_4_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_6_4_1 = New OPUS.UI.General.OpusCheckBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Field_6_3 = New OPUS.UI.General.OpusTextBox
        Me.Field_6_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_6_1 = New OPUS.UI.General.OpusCheckBox
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me.Frame8 = New OPUS.UI.General.OpusGroupBox
        Me.Label62 = New OPUS.UI.General.OpusLabel
        Me.Field_8_15 = New OPUS.UI.General.OpusTextBox
        Me.Field_8_14_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_14_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_12_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_12_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_11 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_10 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_9 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_7_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_7_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_5_3 = New OPUS.UI.General.OpusTextBox
        Me.Field_8_5_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_5_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_4 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_3 = New OPUS.UI.General.OpusTextBox
        Me.Field_8_1_8 = New OPUS.UI.General.OpusTextBox
        Me.Field_8_1_7 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_1_6 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_1_5 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_1_4 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_1_3 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_1_2 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_1_1 = New OPUS.UI.General.OpusCheckBox
        Me.Field_8_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_8_6 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_8_8_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_8_8_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_8_13_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Field_8_13_2 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label61 = New OPUS.UI.General.OpusLabel
        Me.Label60 = New OPUS.UI.General.OpusLabel
        Me.Label59 = New OPUS.UI.General.OpusLabel
        Me.Label58 = New OPUS.UI.General.OpusLabel
        Me.Label57 = New OPUS.UI.General.OpusLabel
        Me.Label56 = New OPUS.UI.General.OpusLabel
        Me.Label55 = New OPUS.UI.General.OpusLabel
        Me.Label54 = New OPUS.UI.General.OpusLabel
        Me.Label53 = New OPUS.UI.General.OpusLabel
        Me.Label52 = New OPUS.UI.General.OpusLabel
        Me.Label51 = New OPUS.UI.General.OpusLabel
        Me.Label50 = New OPUS.UI.General.OpusLabel
        Me.Label49 = New OPUS.UI.General.OpusLabel
        Me.Label48 = New OPUS.UI.General.OpusLabel
        Me.Label47 = New OPUS.UI.General.OpusLabel
        Me.Label46 = New OPUS.UI.General.OpusLabel
        Me.Label45 = New OPUS.UI.General.OpusLabel
        Me.Label44 = New OPUS.UI.General.OpusLabel
        Me.Label43 = New OPUS.UI.General.OpusLabel
        Me.Label42 = New OPUS.UI.General.OpusLabel
        Me.Label41 = New OPUS.UI.General.OpusLabel
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me.Frame9 = New OPUS.UI.General.OpusGroupBox
        Me.Field_C_12 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_11 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_9 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_8 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_7 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_6 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_5 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_4 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_3 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_2 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_1 = New OPUS.UI.General.OpusTextBox
        Me.Field_C_10 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label75 = New OPUS.UI.General.OpusLabel
        Me.Label74 = New OPUS.UI.General.OpusLabel
        Me.Label73 = New OPUS.UI.General.OpusLabel
        Me.Label72 = New OPUS.UI.General.OpusLabel
        Me.Label71 = New OPUS.UI.General.OpusLabel
        Me.Label70 = New OPUS.UI.General.OpusLabel
        Me.Label69 = New OPUS.UI.General.OpusLabel
        Me.Label68 = New OPUS.UI.General.OpusLabel
        Me.Label67 = New OPUS.UI.General.OpusLabel
        Me.Label66 = New OPUS.UI.General.OpusLabel
        Me.Label65 = New OPUS.UI.General.OpusLabel
        Me.Label64 = New OPUS.UI.General.OpusLabel
        Me.cmdOKSend = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me._SSTab1_TabPage3.SuspendLayout()
        Me.Frame9.SuspendLayout()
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
        Me.cmdOK.TabIndex = 174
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
        Me.cmdClose.TabIndex = 173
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
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(640, 625)
        Me.SSTab1.TabIndex = 172
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame3)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame2)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Punkt 1 - 3"
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.Field_3_1_1)
        Me.Frame3.Controls.Add(Me.Field_3_1_2)
        Me.Frame3.Controls.Add(Me.Label26)
        Me.Frame3.Controls.Add(Me.Label25)
        Me.Frame3.Controls.Add(Me.Label24)
        Me.Frame3.Controls.Add(Me.Label23)
        Me.Frame3.Controls.Add(Me.Label22)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 489)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(615, 100)
        Me.Frame3.TabIndex = 48
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "3 Avventende sykemelding"
        '
        'Field_3_1_1
        '
        Me.Field_3_1_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_3_1_1.Checked = False
        Me.Field_3_1_1.Location = New System.Drawing.Point(400, 32)
        Me.Field_3_1_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_3_1_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_3_1_1.Name = "Field_3_1_1"
        Me.Field_3_1_1.ShowCheckBox = True
        Me.Field_3_1_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_3_1_1.TabIndex = 53
        '
        'Field_3_1_2
        '
        Me.Field_3_1_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_3_1_2.Checked = False
        Me.Field_3_1_2.Location = New System.Drawing.Point(504, 32)
        Me.Field_3_1_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_3_1_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_3_1_2.Name = "Field_3_1_2"
        Me.Field_3_1_2.ShowCheckBox = True
        Me.Field_3_1_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_3_1_2.TabIndex = 55
        '
        'Label26
        '
        Me.Label26.BorderColor = System.Drawing.Color.Black
        Me.Label26.BorderWidth = 1
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(504, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(65, 17)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "t. o. m."
        '
        'Label25
        '
        Me.Label25.BorderColor = System.Drawing.Color.Black
        Me.Label25.BorderWidth = 1
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(400, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(65, 17)
        Me.Label25.TabIndex = 52
        Me.Label25.Text = "3.1 f. o. m."
        '
        'Label24
        '
        Me.Label24.BorderColor = System.Drawing.Color.Black
        Me.Label24.BorderWidth = 1
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 48)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(393, 40)
        Me.Label24.TabIndex = 51
        Me.Label24.Text = "De medisinske vilkår for sykmelding er til stede, men sykmelding kan unngås om ar" & _
            "beidsplassen tilrettelegger i henhold til råd gitt i pkt 5 i perioden som er angi" & _
            "tt."
        '
        'Label23
        '
        Me.Label23.BorderColor = System.Drawing.Color.Black
        Me.Label23.BorderWidth = 1
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(201, 17)
        Me.Label23.TabIndex = 50
        Me.Label23.Text = "(Gjelder arbeidsgiverperioden)"
        '
        'Label22
        '
        Me.Label22.BorderColor = System.Drawing.Color.Black
        Me.Label22.BorderWidth = 1
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(257, 17)
        Me.Label22.TabIndex = 49
        Me.Label22.Text = "Sykmelding kan unngås med tilrettelegging"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.Field_2_9)
        Me.Frame2.Controls.Add(Me.Field_2_6_1)
        Me.Frame2.Controls.Add(Me.Field_2_5)
        Me.Frame2.Controls.Add(Me.Field_2_4)
        Me.Frame2.Controls.Add(Me.Field_2_3_2)
        Me.Frame2.Controls.Add(Me.Field_2_3_1)
        Me.Frame2.Controls.Add(Me.Field_2_2)
        Me.Frame2.Controls.Add(Me.Field_2_1)
        Me.Frame2.Controls.Add(Me.Field_2_6_2)
        Me.Frame2.Controls.Add(Me.Field_2_7)
        Me.Frame2.Controls.Add(Me.Field_2_8_1)
        Me.Frame2.Controls.Add(Me.Field_2_8_2)
        Me.Frame2.Controls.Add(Me.Label20)
        Me.Frame2.Controls.Add(Me.Label19)
        Me.Frame2.Controls.Add(Me.Label18)
        Me.Frame2.Controls.Add(Me.Label17)
        Me.Frame2.Controls.Add(Me.Label16)
        Me.Frame2.Controls.Add(Me.Label15)
        Me.Frame2.Controls.Add(Me.Label13)
        Me.Frame2.Controls.Add(Me.Label12)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label14)
        Me.Frame2.Controls.Add(Me.Label21)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 218)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(615, 265)
        Me.Frame2.TabIndex = 23
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "2 Medisinsk vurdering"
        '
        'Field_2_9
        '
        Me.Field_2_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_2_9.DockingControl = Nothing
        Me.Field_2_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_2_9.Location = New System.Drawing.Point(264, 232)
        Me.Field_2_9.Name = "Field_2_9"
        Me.Field_2_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_9.Size = New System.Drawing.Size(190, 17)
        Me.Field_2_9.TabIndex = 46
        Me.Field_2_9.Text = "2.9 Arbeidsfør etter endt periode"
        Me.Field_2_9.UseVisualStyleBackColor = False
        '
        'Field_2_6_1
        '
        Me.Field_2_6_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_2_6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_2_6_1.DockingControl = Nothing
        Me.Field_2_6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_2_6_1.Location = New System.Drawing.Point(376, 85)
        Me.Field_2_6_1.Name = "Field_2_6_1"
        Me.Field_2_6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_6_1.Size = New System.Drawing.Size(130, 55)
        Me.Field_2_6_1.TabIndex = 33
        Me.Field_2_6_1.Text = "2.6 NAV bes vurdere om det er en yrkes- skade/yrkessykdom"
        Me.Field_2_6_1.UseVisualStyleBackColor = False
        '
        'Field_2_5
        '
        Me.Field_2_5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_2_5.DockingControl = Nothing
        Me.Field_2_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_2_5.Location = New System.Drawing.Point(472, 48)
        Me.Field_2_5.Name = "Field_2_5"
        Me.Field_2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_5.Size = New System.Drawing.Size(129, 41)
        Me.Field_2_5.TabIndex = 32
        Me.Field_2_5.Text = "2.5 Annen lovfestet fraværsgrunn ftl §8-4 tredje ledd"
        Me.Field_2_5.UseVisualStyleBackColor = False
        '
        'Field_2_4
        '
        Me.Field_2_4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_2_4.DockingControl = Nothing
        Me.Field_2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_2_4.Location = New System.Drawing.Point(472, 16)
        Me.Field_2_4.Name = "Field_2_4"
        Me.Field_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_4.Size = New System.Drawing.Size(129, 33)
        Me.Field_2_4.TabIndex = 31
        Me.Field_2_4.Text = "2.4 Svangerskaps- relatert sykdom"
        Me.Field_2_4.UseVisualStyleBackColor = False
        '
        'Field_2_3_2
        '
        Me.Field_2_3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_2_3_2.DockingControl = Nothing
        Me.Field_2_3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_2_3_2.Location = New System.Drawing.Point(376, 56)
        Me.Field_2_3_2.Name = "Field_2_3_2"
        Me.Field_2_3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_3_2.Size = New System.Drawing.Size(65, 17)
        Me.Field_2_3_2.TabIndex = 30
        Me.Field_2_3_2.Text = "ICPC-2"
        Me.Field_2_3_2.UseVisualStyleBackColor = False
        '
        'Field_2_3_1
        '
        Me.Field_2_3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_2_3_1.DockingControl = Nothing
        Me.Field_2_3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_2_3_1.Location = New System.Drawing.Point(376, 40)
        Me.Field_2_3_1.Name = "Field_2_3_1"
        Me.Field_2_3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_3_1.Size = New System.Drawing.Size(65, 17)
        Me.Field_2_3_1.TabIndex = 29
        Me.Field_2_3_1.Text = "ICD-10"
        Me.Field_2_3_1.UseVisualStyleBackColor = False
        '
        'Field_2_2
        '
        Me.Field_2_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_2_2, True)
        Me.Field_2_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_2_2, OPUS.UI.General.FieldType.Plain)
        Me.Field_2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_2_2.Location = New System.Drawing.Point(304, 32)
        Me.Field_2_2.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_2_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_2_2, 0)
        Me.Field_2_2.Multiline = True
        Me.Field_2_2.Name = "Field_2_2"
        Me.Field_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_2.Size = New System.Drawing.Size(65, 107)
        Me.Field_2_2.TabIndex = 27
        '
        'Field_2_1
        '
        Me.Field_2_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_2_1, True)
        Me.Field_2_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_2_1, OPUS.UI.General.FieldType.Plain)
        Me.Field_2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_2_1.Location = New System.Drawing.Point(8, 32)
        Me.Field_2_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Field_2_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_2_1, 0)
        Me.Field_2_1.Multiline = True
        Me.Field_2_1.Name = "Field_2_1"
        Me.Field_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_2_1.Size = New System.Drawing.Size(289, 107)
        Me.Field_2_1.TabIndex = 25
        '
        'Field_2_6_2
        '
        Me.Field_2_6_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_2_6_2.Checked = False
        Me.Field_2_6_2.Location = New System.Drawing.Point(514, 112)
        Me.Field_2_6_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_2_6_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_2_6_2.Name = "Field_2_6_2"
        Me.Field_2_6_2.ShowCheckBox = True
        Me.Field_2_6_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_2_6_2.TabIndex = 35
        '
        'Field_2_7
        '
        Me.Field_2_7.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_2_7.Checked = False
        Me.Field_2_7.Location = New System.Drawing.Point(64, 192)
        Me.Field_2_7.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_2_7.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_2_7.Name = "Field_2_7"
        Me.Field_2_7.ShowCheckBox = True
        Me.Field_2_7.Size = New System.Drawing.Size(97, 20)
        Me.Field_2_7.TabIndex = 39
        '
        'Field_2_8_1
        '
        Me.Field_2_8_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_2_8_1.Checked = False
        Me.Field_2_8_1.Location = New System.Drawing.Point(328, 200)
        Me.Field_2_8_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_2_8_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_2_8_1.Name = "Field_2_8_1"
        Me.Field_2_8_1.ShowCheckBox = True
        Me.Field_2_8_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_2_8_1.TabIndex = 44
        '
        'Field_2_8_2
        '
        Me.Field_2_8_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_2_8_2.Checked = False
        Me.Field_2_8_2.Location = New System.Drawing.Point(432, 200)
        Me.Field_2_8_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_2_8_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_2_8_2.Name = "Field_2_8_2"
        Me.Field_2_8_2.ShowCheckBox = True
        Me.Field_2_8_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_2_8_2.TabIndex = 45
        '
        'Label20
        '
        Me.Label20.BorderColor = System.Drawing.Color.Black
        Me.Label20.BorderWidth = 1
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(328, 168)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(201, 25)
        Me.Label20.TabIndex = 43
        Me.Label20.Text = "2.8 Aktivitet er ikke mulig, 100 % sykmeldt f. o. m. - t. o. m."
        '
        'Label19
        '
        Me.Label19.BorderColor = System.Drawing.Color.Black
        Me.Label19.BorderWidth = 1
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(264, 168)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(33, 25)
        Me.Label19.TabIndex = 42
        Me.Label19.Text = "Nei"
        '
        'Label18
        '
        Me.Label18.BorderColor = System.Drawing.Color.Black
        Me.Label18.BorderWidth = 1
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(64, 232)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(190, 17)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "Velg type sykmelding i pkt. 3 eller 4."
        '
        'Label17
        '
        Me.Label17.BorderColor = System.Drawing.Color.Black
        Me.Label17.BorderWidth = 1
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(64, 216)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(177, 17)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "Gi veiledning i pkt. 5."
        '
        'Label16
        '
        Me.Label16.BorderColor = System.Drawing.Color.Black
        Me.Label16.BorderWidth = 1
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(64, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(153, 17)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "2.7 Aktivitet er mulig f.o.m."
        '
        'Label15
        '
        Me.Label15.BorderColor = System.Drawing.Color.Black
        Me.Label15.BorderWidth = 1
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(33, 25)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Ja"
        '
        'Label13
        '
        Me.Label13.BorderColor = System.Drawing.Color.Black
        Me.Label13.BorderWidth = 1
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(514, 96)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(81, 17)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Evt. skadedato"
        '
        'Label12
        '
        Me.Label12.BorderColor = System.Drawing.Color.Black
        Me.Label12.BorderWidth = 1
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(376, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(90, 17)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "2.3 Kodesystem"
        '
        'Label11
        '
        Me.Label11.BorderColor = System.Drawing.Color.Black
        Me.Label11.BorderWidth = 1
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(304, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(65, 17)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "2.2 Kode(r)"
        '
        'Label10
        '
        Me.Label10.BorderColor = System.Drawing.Color.Black
        Me.Label10.BorderWidth = 1
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(201, 17)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "2.1 Diagnose(r) (Hoveddiagnose først)"
        '
        'Label14
        '
        Me.Label14.BorderColor = System.Drawing.Color.Black
        Me.Label14.BorderWidth = 1
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(593, 17)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "Er det medisinsk sett mulig å være i tilrettelagt arbeid eller aktivitet i period" & _
            "en(e) du vurderer?"
        '
        'Label21
        '
        Me.Label21.BorderColor = System.Drawing.Color.Black
        Me.Label21.BorderWidth = 1
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(480, 224)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(121, 33)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "Eventuelle innspill til arbeidsgiver gis i pkt. 5"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Field_1_9)
        Me.Frame1.Controls.Add(Me.Field_1_8)
        Me.Frame1.Controls.Add(Me.Field_1_7)
        Me.Frame1.Controls.Add(Me.Field_1_6)
        Me.Frame1.Controls.Add(Me.Field_1_5_2)
        Me.Frame1.Controls.Add(Me.Field_1_5_1)
        Me.Frame1.Controls.Add(Me.Field_1_4)
        Me.Frame1.Controls.Add(Me.Field_1_3)
        Me.Frame1.Controls.Add(Me.Field_1_2)
        Me.Frame1.Controls.Add(Me.Field_1_1)
        Me.Frame1.Controls.Add(Me.Field_0_3)
        Me.Frame1.Controls.Add(Me.Field_0_2)
        Me.Frame1.Controls.Add(Me.Field_0_1)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(615, 209)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "1. Om personen og arbeidsforholdet"
        '
        'Field_1_9
        '
        Me.Field_1_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_9, True)
        Me.Field_1_9.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_9, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_9.Location = New System.Drawing.Point(312, 184)
        Me.Field_1_9.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_9, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_9, 0)
        Me.Field_1_9.Name = "Field_1_9"
        Me.Field_1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_9.Size = New System.Drawing.Size(289, 20)
        Me.Field_1_9.TabIndex = 22
        '
        'Field_1_8
        '
        Me.Field_1_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_8, True)
        Me.Field_1_8.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_8, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_8.Location = New System.Drawing.Point(8, 184)
        Me.Field_1_8.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_8, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_8, 0)
        Me.Field_1_8.Name = "Field_1_8"
        Me.Field_1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_8.Size = New System.Drawing.Size(297, 20)
        Me.Field_1_8.TabIndex = 20
        '
        'Field_1_7
        '
        Me.Field_1_7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_1_7.DockingControl = Nothing
        Me.Field_1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_1_7.Location = New System.Drawing.Point(456, 128)
        Me.Field_1_7.Name = "Field_1_7"
        Me.Field_1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_7.Size = New System.Drawing.Size(145, 33)
        Me.Field_1_7.TabIndex = 18
        Me.Field_1_7.Text = "1.7 Flere arbeidsforhold"
        Me.Field_1_7.UseVisualStyleBackColor = False
        '
        'Field_1_6
        '
        Me.Field_1_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_6, True)
        Me.Field_1_6.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_6, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_6.Location = New System.Drawing.Point(8, 144)
        Me.Field_1_6.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_1_6, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_6, 0)
        Me.Field_1_6.Name = "Field_1_6"
        Me.Field_1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_6.Size = New System.Drawing.Size(441, 20)
        Me.Field_1_6.TabIndex = 17
        '
        'Field_1_5_2
        '
        Me.Field_1_5_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_5_2, True)
        Me.Field_1_5_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_5_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_5_2, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_5_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_5_2.Location = New System.Drawing.Point(464, 104)
        Me.Field_1_5_2.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_1_5_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_5_2, 0)
        Me.Field_1_5_2.Name = "Field_1_5_2"
        Me.Field_1_5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_5_2.Size = New System.Drawing.Size(137, 20)
        Me.Field_1_5_2.TabIndex = 15
        '
        'Field_1_5_1
        '
        Me.Field_1_5_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_5_1, True)
        Me.Field_1_5_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_5_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_5_1, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_5_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_5_1.Location = New System.Drawing.Point(312, 104)
        Me.Field_1_5_1.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_1_5_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_5_1, 0)
        Me.Field_1_5_1.Name = "Field_1_5_1"
        Me.Field_1_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_5_1.Size = New System.Drawing.Size(145, 20)
        Me.Field_1_5_1.TabIndex = 13
        '
        'Field_1_4
        '
        Me.Field_1_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_4, True)
        Me.Field_1_4.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_4, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_4.Location = New System.Drawing.Point(160, 104)
        Me.Field_1_4.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_1_4, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_4, 0)
        Me.Field_1_4.Name = "Field_1_4"
        Me.Field_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_4.Size = New System.Drawing.Size(145, 20)
        Me.Field_1_4.TabIndex = 11
        '
        'Field_1_3
        '
        Me.Field_1_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_3, True)
        Me.Field_1_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_3.Location = New System.Drawing.Point(8, 104)
        Me.Field_1_3.MaxLength = 30
        Me.ErrorProvider.SetMaxSize(Me.Field_1_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_3, 0)
        Me.Field_1_3.Name = "Field_1_3"
        Me.Field_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_3.Size = New System.Drawing.Size(145, 20)
        Me.Field_1_3.TabIndex = 9
        '
        'Field_1_2
        '
        Me.Field_1_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_2, True)
        Me.Field_1_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_2, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_2.Location = New System.Drawing.Point(445, 64)
        Me.Field_1_2.MaxLength = 11
        Me.ErrorProvider.SetMaxSize(Me.Field_1_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_2, 0)
        Me.Field_1_2.Name = "Field_1_2"
        Me.Field_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_2.Size = New System.Drawing.Size(155, 20)
        Me.Field_1_2.TabIndex = 7
        '
        'Field_1_1
        '
        Me.Field_1_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_1_1, True)
        Me.Field_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_1_1, OPUS.UI.General.FieldType.Plain)
        Me.Field_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_1_1.Location = New System.Drawing.Point(8, 64)
        Me.Field_1_1.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_1_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_1_1, 0)
        Me.Field_1_1.Name = "Field_1_1"
        Me.Field_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_1_1.Size = New System.Drawing.Size(430, 20)
        Me.Field_1_1.TabIndex = 5
        '
        'Field_0_3
        '
        Me.Field_0_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_0_3.DockingControl = Nothing
        Me.Field_0_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_0_3.Location = New System.Drawing.Point(296, 16)
        Me.Field_0_3.Name = "Field_0_3"
        Me.Field_0_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_0_3.Size = New System.Drawing.Size(295, 17)
        Me.Field_0_3.TabIndex = 3
        Me.Field_0_3.Text = "0.3 Påfølgende etter annen sykemelders vurdering"
        Me.Field_0_3.UseVisualStyleBackColor = False
        '
        'Field_0_2
        '
        Me.Field_0_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_0_2.DockingControl = Nothing
        Me.Field_0_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_0_2.Location = New System.Drawing.Point(144, 16)
        Me.Field_0_2.Name = "Field_0_2"
        Me.Field_0_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_0_2.Size = New System.Drawing.Size(145, 17)
        Me.Field_0_2.TabIndex = 2
        Me.Field_0_2.Text = "0.2 Påfølgene vurdering"
        Me.Field_0_2.UseVisualStyleBackColor = False
        '
        'Field_0_1
        '
        Me.Field_0_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_0_1.DockingControl = Nothing
        Me.Field_0_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_0_1.Location = New System.Drawing.Point(8, 16)
        Me.Field_0_1.Name = "Field_0_1"
        Me.Field_0_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_0_1.Size = New System.Drawing.Size(129, 17)
        Me.Field_0_1.TabIndex = 1
        Me.Field_0_1.Text = "0.1 Første vurdering"
        Me.Field_0_1.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BorderColor = System.Drawing.Color.Black
        Me.Label9.BorderWidth = 1
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(312, 168)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(201, 17)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "1.9 Personens NAV kontor"
        '
        'Label8
        '
        Me.Label8.BorderColor = System.Drawing.Color.Black
        Me.Label8.BorderWidth = 1
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(201, 17)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "1.8 Fastlegens navn"
        '
        'Label7
        '
        Me.Label7.BorderColor = System.Drawing.Color.Black
        Me.Label7.BorderWidth = 1
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(400, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "1.6 Arbeidsgivers navn i det arbeidsforholdet denne attesten gjelder for"
        '
        'Label6
        '
        Me.Label6.BorderColor = System.Drawing.Color.Black
        Me.Label6.BorderWidth = 1
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(464, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(137, 17)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "el. stillingsprosent"
        '
        'Label5
        '
        Me.Label5.BorderColor = System.Drawing.Color.Black
        Me.Label5.BorderWidth = 1
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(312, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(145, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "1.5 Ca. antall timer/uke"
        '
        'Label4
        '
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(160, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(145, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "1.4 Yrke/Stilling"
        '
        'Label3
        '
        Me.Label3.BorderColor = System.Drawing.Color.Black
        Me.Label3.BorderWidth = 1
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(145, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "1.3 Telefonnummer"
        '
        'Label2
        '
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(445, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(155, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1.2 Fødselsnummer (11 siffer)"
        '
        'Label1
        '
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(129, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "1.1 Etternavn, fornavn"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.Frame7)
        Me._SSTab1_TabPage1.Controls.Add(Me.Frame4)
        Me._SSTab1_TabPage1.Controls.Add(Me.Frame5)
        Me._SSTab1_TabPage1.Controls.Add(Me.Frame6)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Punkt 4 - 7"
        '
        'Frame7
        '
        Me.Frame7.Controls.Add(Me.Field_7_2)
        Me.Frame7.Controls.Add(Me.Label40)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(8, 531)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(609, 65)
        Me.Frame7.TabIndex = 90
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "7 Sykemelderens underskrift mv."
        '
        'Field_7_2
        '
        Me.Field_7_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_7_2.Checked = False
        Me.Field_7_2.Location = New System.Drawing.Point(504, 16)
        Me.Field_7_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_7_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_7_2.Name = "Field_7_2"
        Me.Field_7_2.ShowCheckBox = True
        Me.Field_7_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_7_2.TabIndex = 94
        '
        'Label40
        '
        Me.Label40.BorderColor = System.Drawing.Color.Black
        Me.Label40.BorderWidth = 1
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(8, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(495, 41)
        Me.Label40.TabIndex = 93
        Me.Label40.Text = "7.2 Om det ikke er samsvar mellom underskriftsdato og første sykmeldingsdato, ang" & _
            "i dato for dokumenterbar kontakt."
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.Label38)
        Me.Frame4.Controls.Add(Me.Field_4_1a_3)
        Me.Frame4.Controls.Add(Me.Field_4_1b_3)
        Me.Frame4.Controls.Add(Me.Label33)
        Me.Frame4.Controls.Add(Me.Label29)
        Me.Frame4.Controls.Add(Me.Field_4_5)
        Me.Frame4.Controls.Add(Me.Field_4_4_1)
        Me.Frame4.Controls.Add(Me.Field_4_1a_1)
        Me.Frame4.Controls.Add(Me.Field_4_1a_2)
        Me.Frame4.Controls.Add(Me.Field_4_2_1)
        Me.Frame4.Controls.Add(Me.Field_4_2_2)
        Me.Frame4.Controls.Add(Me.Field_4_1b_1)
        Me.Frame4.Controls.Add(Me.Field_4_1b_2)
        Me.Frame4.Controls.Add(Me.Field_4_3_1)
        Me.Frame4.Controls.Add(Me.Field_4_3_2)
        Me.Frame4.Controls.Add(Me.Field_4_4_3)
        Me.Frame4.Controls.Add(Me.Field_4_4_2)
        Me.Frame4.Controls.Add(Me.Label37)
        Me.Frame4.Controls.Add(Me.Label36)
        Me.Frame4.Controls.Add(Me.Label35)
        Me.Frame4.Controls.Add(Me.Label31)
        Me.Frame4.Controls.Add(Me.Label34)
        Me.Frame4.Controls.Add(Me.Label32)
        Me.Frame4.Controls.Add(Me.Label30)
        Me.Frame4.Controls.Add(Me.Label28)
        Me.Frame4.Controls.Add(Me.Label27)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 3)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(609, 180)
        Me.Frame4.TabIndex = 56
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "4 Friskmeldingsplan"
        '
        'Label38
        '
        Me.Label38.BorderColor = System.Drawing.Color.Black
        Me.Label38.BorderWidth = 1
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(201, 145)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(400, 35)
        Me.Label38.TabIndex = 81
        Me.Label38.Text = "Eventuelle innspill til arbeidsgiver gis i pkt. 5 (f.eks. behov for tilretteleggin" & _
            "g i etterkant)"
        '
        'Field_4_1a_3
        '
        Me.Field_4_1a_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_4_1a_3, True)
        Me.Field_4_1a_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_4_1a_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_4_1a_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_4_1a_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_4_1a_3.Location = New System.Drawing.Point(231, 32)
        Me.Field_4_1a_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_4_1a_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_4_1a_3, 0)
        Me.Field_4_1a_3.Name = "Field_4_1a_3"
        Me.Field_4_1a_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_1a_3.Size = New System.Drawing.Size(89, 20)
        Me.Field_4_1a_3.TabIndex = 62
        '
        'Field_4_1b_3
        '
        Me.Field_4_1b_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_4_1b_3, True)
        Me.Field_4_1b_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_4_1b_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_4_1b_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_4_1b_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_4_1b_3.Location = New System.Drawing.Point(231, 72)
        Me.Field_4_1b_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_4_1b_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_4_1b_3, 0)
        Me.Field_4_1b_3.Name = "Field_4_1b_3"
        Me.Field_4_1b_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_1b_3.Size = New System.Drawing.Size(89, 20)
        Me.Field_4_1b_3.TabIndex = 67
        '
        'Label33
        '
        Me.Label33.BorderColor = System.Drawing.Color.Black
        Me.Label33.BorderWidth = 1
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(231, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(97, 17)
        Me.Label33.TabIndex = 66
        Me.Label33.Text = "Sykemeldingsgrad"
        '
        'Label29
        '
        Me.Label29.BorderColor = System.Drawing.Color.Black
        Me.Label29.BorderWidth = 1
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(231, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(97, 17)
        Me.Label29.TabIndex = 61
        Me.Label29.Text = "Sykemeldingsgrad"
        '
        'Field_4_5
        '
        Me.Field_4_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_4_5.DockingControl = Nothing
        Me.Field_4_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_4_5.Location = New System.Drawing.Point(8, 144)
        Me.Field_4_5.Name = "Field_4_5"
        Me.Field_4_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_5.Size = New System.Drawing.Size(187, 17)
        Me.Field_4_5.TabIndex = 80
        Me.Field_4_5.Text = "4.4 Arbeidsfør etter endt periode"
        Me.Field_4_5.UseVisualStyleBackColor = False
        '
        'Field_4_4_1
        '
        Me.Field_4_4_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_4_4_1, True)
        Me.Field_4_4_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_4_4_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_4_4_1, OPUS.UI.General.FieldType.Plain)
        Me.Field_4_4_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_4_4_1.Location = New System.Drawing.Point(296, 120)
        Me.Field_4_4_1.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me.Field_4_4_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_4_4_1, 0)
        Me.Field_4_4_1.Name = "Field_4_4_1"
        Me.Field_4_4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_4_4_1.Size = New System.Drawing.Size(89, 20)
        Me.Field_4_4_1.TabIndex = 76
        '
        'Field_4_1a_1
        '
        Me.Field_4_1a_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_1a_1.Checked = False
        Me.Field_4_1a_1.Location = New System.Drawing.Point(24, 32)
        Me.Field_4_1a_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_1a_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_1a_1.Name = "Field_4_1a_1"
        Me.Field_4_1a_1.ShowCheckBox = True
        Me.Field_4_1a_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_1a_1.TabIndex = 59
        '
        'Field_4_1a_2
        '
        Me.Field_4_1a_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_1a_2.Checked = False
        Me.Field_4_1a_2.Location = New System.Drawing.Point(128, 32)
        Me.Field_4_1a_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_1a_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_1a_2.Name = "Field_4_1a_2"
        Me.Field_4_1a_2.ShowCheckBox = True
        Me.Field_4_1a_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_1a_2.TabIndex = 60
        '
        'Field_4_2_1
        '
        Me.Field_4_2_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_2_1.Checked = False
        Me.Field_4_2_1.Location = New System.Drawing.Point(400, 32)
        Me.Field_4_2_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_2_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_2_1.Name = "Field_4_2_1"
        Me.Field_4_2_1.ShowCheckBox = True
        Me.Field_4_2_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_2_1.TabIndex = 69
        Me.Field_4_2_1.Visible = False
        '
        'Field_4_2_2
        '
        Me.Field_4_2_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_2_2.Checked = False
        Me.Field_4_2_2.Location = New System.Drawing.Point(504, 32)
        Me.Field_4_2_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_2_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_2_2.Name = "Field_4_2_2"
        Me.Field_4_2_2.ShowCheckBox = True
        Me.Field_4_2_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_2_2.TabIndex = 70
        Me.Field_4_2_2.Visible = False
        '
        'Field_4_1b_1
        '
        Me.Field_4_1b_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_1b_1.Checked = False
        Me.Field_4_1b_1.Location = New System.Drawing.Point(24, 72)
        Me.Field_4_1b_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_1b_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_1b_1.Name = "Field_4_1b_1"
        Me.Field_4_1b_1.ShowCheckBox = True
        Me.Field_4_1b_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_1b_1.TabIndex = 64
        '
        'Field_4_1b_2
        '
        Me.Field_4_1b_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_1b_2.Checked = False
        Me.Field_4_1b_2.Location = New System.Drawing.Point(128, 72)
        Me.Field_4_1b_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_1b_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_1b_2.Name = "Field_4_1b_2"
        Me.Field_4_1b_2.ShowCheckBox = True
        Me.Field_4_1b_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_1b_2.TabIndex = 65
        '
        'Field_4_3_1
        '
        Me.Field_4_3_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_3_1.Checked = False
        Me.Field_4_3_1.Location = New System.Drawing.Point(400, 72)
        Me.Field_4_3_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_3_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_3_1.Name = "Field_4_3_1"
        Me.Field_4_3_1.ShowCheckBox = True
        Me.Field_4_3_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_3_1.TabIndex = 72
        '
        'Field_4_3_2
        '
        Me.Field_4_3_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_3_2.Checked = False
        Me.Field_4_3_2.Location = New System.Drawing.Point(504, 72)
        Me.Field_4_3_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_3_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_3_2.Name = "Field_4_3_2"
        Me.Field_4_3_2.ShowCheckBox = True
        Me.Field_4_3_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_3_2.TabIndex = 73
        '
        'Field_4_4_3
        '
        Me.Field_4_4_3.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_4_3.Checked = False
        Me.Field_4_4_3.Location = New System.Drawing.Point(504, 120)
        Me.Field_4_4_3.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_4_3.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_4_3.Name = "Field_4_4_3"
        Me.Field_4_4_3.ShowCheckBox = True
        Me.Field_4_4_3.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_4_3.TabIndex = 79
        '
        'Field_4_4_2
        '
        Me.Field_4_4_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_4_4_2.Checked = False
        Me.Field_4_4_2.Location = New System.Drawing.Point(400, 120)
        Me.Field_4_4_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_4_4_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_4_4_2.Name = "Field_4_4_2"
        Me.Field_4_4_2.ShowCheckBox = True
        Me.Field_4_4_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_4_4_2.TabIndex = 175
        '
        'Label37
        '
        Me.Label37.BorderColor = System.Drawing.Color.Black
        Me.Label37.BorderWidth = 1
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(8, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(250, 17)
        Me.Label37.TabIndex = 57
        Me.Label37.Text = "4.1 Kan delvis utføre arbeid f. o. m. - t. o. m."
        '
        'Label36
        '
        Me.Label36.BorderColor = System.Drawing.Color.Black
        Me.Label36.BorderWidth = 1
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(296, 104)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(97, 17)
        Me.Label36.TabIndex = 75
        Me.Label36.Text = "Antall dager"
        '
        'Label35
        '
        Me.Label35.BorderColor = System.Drawing.Color.Black
        Me.Label35.BorderWidth = 1
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(504, 104)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(65, 17)
        Me.Label35.TabIndex = 78
        Me.Label35.Text = "t. o. m."
        '
        'Label31
        '
        Me.Label31.BorderColor = System.Drawing.Color.Black
        Me.Label31.BorderWidth = 1
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(400, 104)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(65, 17)
        Me.Label31.TabIndex = 77
        Me.Label31.Text = "f. o. m."
        '
        'Label34
        '
        Me.Label34.BorderColor = System.Drawing.Color.Black
        Me.Label34.BorderWidth = 1
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(400, 56)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(201, 17)
        Me.Label34.TabIndex = 71
        Me.Label34.Text = "4.2 Reisetilskudd f. o. m. - t. o. m."
        '
        'Label32
        '
        Me.Label32.BorderColor = System.Drawing.Color.Black
        Me.Label32.BorderWidth = 1
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 72)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(17, 17)
        Me.Label32.TabIndex = 63
        Me.Label32.Text = "b)"
        '
        'Label30
        '
        Me.Label30.BorderColor = System.Drawing.Color.Black
        Me.Label30.BorderWidth = 1
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(400, 16)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(201, 17)
        Me.Label30.TabIndex = 68
        Me.Label30.Text = "4.2 Aktiv sykmelding f. o. m. - t. o. m."
        Me.Label30.Visible = False
        '
        'Label28
        '
        Me.Label28.BorderColor = System.Drawing.Color.Black
        Me.Label28.BorderWidth = 1
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(17, 17)
        Me.Label28.TabIndex = 58
        Me.Label28.Text = "a)"
        '
        'Label27
        '
        Me.Label27.BorderColor = System.Drawing.Color.Black
        Me.Label27.BorderWidth = 1
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(9, 120)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(281, 17)
        Me.Label27.TabIndex = 74
        Me.Label27.Text = "4.3 Sykmelding på enkeltstående behandlingsdager"
        '
        'Frame5
        '
        Me.Frame5.Controls.Add(Me.Field_5_1)
        Me.Frame5.Controls.Add(Me.Field_5)
        Me.Frame5.Controls.Add(Me.Label39)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 189)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(609, 144)
        Me.Frame5.TabIndex = 82
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "5 Veiledning til arbeidsgiver/arbeidstaker"
        '
        'Field_5_1
        '
        Me.Field_5_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_5_1.DockingControl = Nothing
        Me.Field_5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_5_1.Location = New System.Drawing.Point(201, 125)
        Me.Field_5_1.Name = "Field_5_1"
        Me.Field_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_5_1.Size = New System.Drawing.Size(401, 17)
        Me.Field_5_1.TabIndex = 85
        Me.Field_5_1.Text = "5.1 Tilbakemelding fra arbeidsgiver (del C) ønskes ved eventuell ny konsultasjon"
        Me.Field_5_1.UseVisualStyleBackColor = False
        '
        'Field_5
        '
        Me.Field_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_5, True)
        Me.Field_5.BackColor = System.Drawing.SystemColors.Window
        Me.Field_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_5, OPUS.UI.General.FieldType.Plain)
        Me.Field_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_5.Location = New System.Drawing.Point(8, 48)
        Me.Field_5.MaxLength = 725
        Me.ErrorProvider.SetMaxSize(Me.Field_5, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_5, 0)
        Me.Field_5.Multiline = True
        Me.Field_5.Name = "Field_5"
        Me.Field_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_5.Size = New System.Drawing.Size(593, 71)
        Me.Field_5.TabIndex = 84
        '
        'Label39
        '
        Me.Label39.BorderColor = System.Drawing.Color.Black
        Me.Label39.BorderWidth = 1
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(8, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(593, 33)
        Me.Label39.TabIndex = 83
        Me.Label39.Text = "Beskriv hensyn som bør tas og/eller muligheter. Eventuelle forebyggingstiltak sam" & _
            "t andre innspill. Angi varighet på hele sykefraværet om mulig."
        '
        'Frame6
        '
        Me.Frame6.Controls.Add(Me.Field_6_6_3)
        Me.Frame6.Controls.Add(Me.Label79)
        Me.Frame6.Controls.Add(Me.Field_6_6_2)
        Me.Frame6.Controls.Add(Me.Field_6_6_1)
        Me.Frame6.Controls.Add(Me.Label81)
        Me.Frame6.Controls.Add(Me.Field_6_5_2)
        Me.Frame6.Controls.Add(Me.Field_6_5_1)
        Me.Frame6.Controls.Add(Me.Label78)
        Me.Frame6.Controls.Add(Me.Field_6_4_2)
        Me.Frame6.Controls.Add(Me.Field_6_4_1)
        Me.Frame6.Controls.Add(Me.Label77)
        Me.Frame6.Controls.Add(Me.Label76)
        Me.Frame6.Controls.Add(Me.Label63)
        Me.Frame6.Controls.Add(Me.Field_6_3)
        Me.Frame6.Controls.Add(Me.Field_6_2)
        Me.Frame6.Controls.Add(Me.Field_6_1)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(8, 339)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(609, 186)
        Me.Frame6.TabIndex = 86
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "6 Melding til NAV"
        '
        'Field_6_6_3
        '
        Me.Field_6_6_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_6_6_3, True)
        Me.Field_6_6_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_6_6_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_6_6_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_6_6_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_6_6_3.Location = New System.Drawing.Point(425, 138)
        Me.Field_6_6_3.MaxLength = 725
        Me.ErrorProvider.SetMaxSize(Me.Field_6_6_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_6_6_3, 0)
        Me.Field_6_6_3.Multiline = True
        Me.Field_6_6_3.Name = "Field_6_6_3"
        Me.Field_6_6_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_6_3.Size = New System.Drawing.Size(176, 42)
        Me.Field_6_6_3.TabIndex = 106
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(422, 122)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(105, 13)
        Me.Label79.TabIndex = 105
        Me.Label79.Text = "Hvis Nei, angi årsak:"
        '
        'Field_6_6_2
        '
        Me.Field_6_6_2.AutoSize = True
        Me.Field_6_6_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_6_2.DockingControl = Nothing
        Me.Field_6_6_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_6_2.Location = New System.Drawing.Point(581, 100)
        Me.Field_6_6_2.Name = "Field_6_6_2"
        Me.Field_6_6_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_6_2.Size = New System.Drawing.Size(15, 14)
        Me.Field_6_6_2.TabIndex = 104
        Me.Field_6_6_2.UseVisualStyleBackColor = False
        '
        'Field_6_6_1
        '
        Me.Field_6_6_1.AutoSize = True
        Me.Field_6_6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_6_1.DockingControl = Nothing
        Me.Field_6_6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_6_1.Location = New System.Drawing.Point(557, 100)
        Me.Field_6_6_1.Name = "Field_6_6_1"
        Me.Field_6_6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_6_1.Size = New System.Drawing.Size(15, 14)
        Me.Field_6_6_1.TabIndex = 103
        Me.Field_6_6_1.UseVisualStyleBackColor = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(422, 100)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(98, 13)
        Me.Label81.TabIndex = 100
        Me.Label81.Text = "Hvis Ja, deltok du?"
        '
        'Field_6_5_2
        '
        Me.Field_6_5_2.AutoSize = True
        Me.Field_6_5_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_5_2.DockingControl = Nothing
        Me.Field_6_5_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_5_2.Location = New System.Drawing.Point(581, 72)
        Me.Field_6_5_2.Name = "Field_6_5_2"
        Me.Field_6_5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_5_2.Size = New System.Drawing.Size(15, 14)
        Me.Field_6_5_2.TabIndex = 99
        Me.Field_6_5_2.UseVisualStyleBackColor = False
        '
        'Field_6_5_1
        '
        Me.Field_6_5_1.AutoSize = True
        Me.Field_6_5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_5_1.DockingControl = Nothing
        Me.Field_6_5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_5_1.Location = New System.Drawing.Point(557, 72)
        Me.Field_6_5_1.Name = "Field_6_5_1"
        Me.Field_6_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_5_1.Size = New System.Drawing.Size(15, 14)
        Me.Field_6_5_1.TabIndex = 98
        Me.Field_6_5_1.UseVisualStyleBackColor = False
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(422, 69)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(119, 31)
        Me.Label78.TabIndex = 95
        Me.Label78.Text = "6.4 Innkalt til dialog- møte 1?"
        '
        'Field_6_4_2
        '
        Me.Field_6_4_2.AutoSize = True
        Me.Field_6_4_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_4_2.DockingControl = Nothing
        Me.Field_6_4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_4_2.Location = New System.Drawing.Point(581, 42)
        Me.Field_6_4_2.Name = "Field_6_4_2"
        Me.Field_6_4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_4_2.Size = New System.Drawing.Size(15, 14)
        Me.Field_6_4_2.TabIndex = 94
        Me.Field_6_4_2.UseVisualStyleBackColor = False
        '
        'Field_6_4_1
        '
        Me.Field_6_4_1.AutoSize = True
        Me.Field_6_4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_4_1.DockingControl = Nothing
        Me.Field_6_4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_4_1.Location = New System.Drawing.Point(557, 42)
        Me.Field_6_4_1.Name = "Field_6_4_1"
        Me.Field_6_4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_4_1.Size = New System.Drawing.Size(15, 14)
        Me.Field_6_4_1.TabIndex = 93
        Me.Field_6_4_1.UseVisualStyleBackColor = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(578, 26)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(23, 13)
        Me.Label77.TabIndex = 92
        Me.Label77.Text = "Nei"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(554, 26)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(18, 13)
        Me.Label76.TabIndex = 91
        Me.Label76.Text = "Ja"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(422, 16)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(119, 62)
        Me.Label63.TabIndex = 90
        Me.Label63.Text = "6.3 Mottatt oppfølgings- plan før vurdering av aktivitetskravet ved 8 uker?"
        '
        'Field_6_3
        '
        Me.Field_6_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_6_3, True)
        Me.Field_6_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_6_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_6_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_6_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_6_3.Location = New System.Drawing.Point(8, 69)
        Me.Field_6_3.MaxLength = 725
        Me.ErrorProvider.SetMaxSize(Me.Field_6_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_6_3, 0)
        Me.Field_6_3.Multiline = True
        Me.Field_6_3.Name = "Field_6_3"
        Me.Field_6_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_3.Size = New System.Drawing.Size(397, 114)
        Me.Field_6_3.TabIndex = 89
        '
        'Field_6_2
        '
        Me.Field_6_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_2.DockingControl = Nothing
        Me.Field_6_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_2.Location = New System.Drawing.Point(8, 46)
        Me.Field_6_2.Name = "Field_6_2"
        Me.Field_6_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_2.Size = New System.Drawing.Size(593, 17)
        Me.Field_6_2.TabIndex = 88
        Me.Field_6_2.Text = "6.2 Informasjon til og/eller behov for NAVs oppfølgingstjenester/virkemidler/tiltak"
        Me.Field_6_2.UseVisualStyleBackColor = False
        '
        'Field_6_1
        '
        Me.Field_6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_6_1.DockingControl = Nothing
        Me.Field_6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_6_1.Location = New System.Drawing.Point(8, 16)
        Me.Field_6_1.Name = "Field_6_1"
        Me.Field_6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_6_1.Size = New System.Drawing.Size(408, 34)
        Me.Field_6_1.TabIndex = 87
        Me.Field_6_1.Text = "6.1 Erklæring senest ved 8 uker når medisinske grunner er til hinder for arbeids-" & _
            " relatert aktivitet"
        Me.Field_6_1.UseVisualStyleBackColor = False
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.Frame8)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Punkt 8"
        '
        'Frame8
        '
        Me.Frame8.Controls.Add(Me.Label62)
        Me.Frame8.Controls.Add(Me.Field_8_15)
        Me.Frame8.Controls.Add(Me.Field_8_14_2)
        Me.Frame8.Controls.Add(Me.Field_8_14_1)
        Me.Frame8.Controls.Add(Me.Field_8_12_2)
        Me.Frame8.Controls.Add(Me.Field_8_12_1)
        Me.Frame8.Controls.Add(Me.Field_8_11)
        Me.Frame8.Controls.Add(Me.Field_8_10)
        Me.Frame8.Controls.Add(Me.Field_8_9)
        Me.Frame8.Controls.Add(Me.Field_8_7_2)
        Me.Frame8.Controls.Add(Me.Field_8_7_1)
        Me.Frame8.Controls.Add(Me.Field_8_5_3)
        Me.Frame8.Controls.Add(Me.Field_8_5_2)
        Me.Frame8.Controls.Add(Me.Field_8_5_1)
        Me.Frame8.Controls.Add(Me.Field_8_4)
        Me.Frame8.Controls.Add(Me.Field_8_3)
        Me.Frame8.Controls.Add(Me.Field_8_1_8)
        Me.Frame8.Controls.Add(Me.Field_8_1_7)
        Me.Frame8.Controls.Add(Me.Field_8_1_6)
        Me.Frame8.Controls.Add(Me.Field_8_1_5)
        Me.Frame8.Controls.Add(Me.Field_8_1_4)
        Me.Frame8.Controls.Add(Me.Field_8_1_3)
        Me.Frame8.Controls.Add(Me.Field_8_1_2)
        Me.Frame8.Controls.Add(Me.Field_8_1_1)
        Me.Frame8.Controls.Add(Me.Field_8_2)
        Me.Frame8.Controls.Add(Me.Field_8_6)
        Me.Frame8.Controls.Add(Me.Field_8_8_1)
        Me.Frame8.Controls.Add(Me.Field_8_8_2)
        Me.Frame8.Controls.Add(Me.Field_8_13_1)
        Me.Frame8.Controls.Add(Me.Field_8_13_2)
        Me.Frame8.Controls.Add(Me.Label61)
        Me.Frame8.Controls.Add(Me.Label60)
        Me.Frame8.Controls.Add(Me.Label59)
        Me.Frame8.Controls.Add(Me.Label58)
        Me.Frame8.Controls.Add(Me.Label57)
        Me.Frame8.Controls.Add(Me.Label56)
        Me.Frame8.Controls.Add(Me.Label55)
        Me.Frame8.Controls.Add(Me.Label54)
        Me.Frame8.Controls.Add(Me.Label53)
        Me.Frame8.Controls.Add(Me.Label52)
        Me.Frame8.Controls.Add(Me.Label51)
        Me.Frame8.Controls.Add(Me.Label50)
        Me.Frame8.Controls.Add(Me.Label49)
        Me.Frame8.Controls.Add(Me.Label48)
        Me.Frame8.Controls.Add(Me.Label47)
        Me.Frame8.Controls.Add(Me.Label46)
        Me.Frame8.Controls.Add(Me.Label45)
        Me.Frame8.Controls.Add(Me.Label44)
        Me.Frame8.Controls.Add(Me.Label43)
        Me.Frame8.Controls.Add(Me.Label42)
        Me.Frame8.Controls.Add(Me.Label41)
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame8.Location = New System.Drawing.Point(3, 3)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame8.Size = New System.Drawing.Size(619, 593)
        Me.Frame8.TabIndex = 95
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "8 EGENERKLÆRING - Utbetaling av sykepenger forutsetter at alle felt under er utfy" & _
            "lt"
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
        Me.Label62.TabIndex = 145
        Me.Label62.Text = "Hvis NAV utbetaler sykepengene, får de overført bankkontonummer fra skatteetaten."
        '
        'Field_8_15
        '
        Me.Field_8_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_8_15, True)
        Me.Field_8_15.BackColor = System.Drawing.SystemColors.Window
        Me.Field_8_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_8_15, OPUS.UI.General.FieldType.Plain)
        Me.Field_8_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_8_15.Location = New System.Drawing.Point(248, 376)
        Me.Field_8_15.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.Field_8_15, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_8_15, 0)
        Me.Field_8_15.Name = "Field_8_15"
        Me.Field_8_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_15.Size = New System.Drawing.Size(145, 20)
        Me.Field_8_15.TabIndex = 146
        Me.Field_8_15.Visible = False
        '
        'Field_8_14_2
        '
        Me.Field_8_14_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_14_2.DockingControl = Nothing
        Me.Field_8_14_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_14_2.Location = New System.Drawing.Point(216, 376)
        Me.Field_8_14_2.Name = "Field_8_14_2"
        Me.Field_8_14_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_14_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_14_2.TabIndex = 144
        Me.Field_8_14_2.UseVisualStyleBackColor = False
        '
        'Field_8_14_1
        '
        Me.Field_8_14_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_14_1.DockingControl = Nothing
        Me.Field_8_14_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_14_1.Location = New System.Drawing.Point(192, 376)
        Me.Field_8_14_1.Name = "Field_8_14_1"
        Me.Field_8_14_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_14_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_14_1.TabIndex = 142
        Me.Field_8_14_1.UseVisualStyleBackColor = False
        '
        'Field_8_12_2
        '
        Me.Field_8_12_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_12_2.DockingControl = Nothing
        Me.Field_8_12_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_12_2.Location = New System.Drawing.Point(368, 320)
        Me.Field_8_12_2.Name = "Field_8_12_2"
        Me.Field_8_12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_12_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_12_2.TabIndex = 136
        Me.Field_8_12_2.UseVisualStyleBackColor = False
        '
        'Field_8_12_1
        '
        Me.Field_8_12_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_12_1.DockingControl = Nothing
        Me.Field_8_12_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_12_1.Location = New System.Drawing.Point(344, 320)
        Me.Field_8_12_1.Name = "Field_8_12_1"
        Me.Field_8_12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_12_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_12_1.TabIndex = 134
        Me.Field_8_12_1.UseVisualStyleBackColor = False
        '
        'Field_8_11
        '
        Me.Field_8_11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_8_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_11.DockingControl = Nothing
        Me.Field_8_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_11.Location = New System.Drawing.Point(416, 256)
        Me.Field_8_11.Name = "Field_8_11"
        Me.Field_8_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_11.Size = New System.Drawing.Size(185, 33)
        Me.Field_8_11.TabIndex = 131
        Me.Field_8_11.Text = "8.11 Er du bosatt i utlandet?"
        Me.Field_8_11.UseVisualStyleBackColor = False
        '
        'Field_8_10
        '
        Me.Field_8_10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_8_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_10.DockingControl = Nothing
        Me.Field_8_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_10.Location = New System.Drawing.Point(216, 250)
        Me.Field_8_10.Name = "Field_8_10"
        Me.Field_8_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_10.Size = New System.Drawing.Size(195, 45)
        Me.Field_8_10.TabIndex = 130
        Me.Field_8_10.Text = "8.10 Har du midlertidig arbeid i Norge for utenlandsk arbeidsgiver?"
        Me.Field_8_10.UseVisualStyleBackColor = False
        '
        'Field_8_9
        '
        Me.Field_8_9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_8_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_9.DockingControl = Nothing
        Me.Field_8_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_9.Location = New System.Drawing.Point(8, 256)
        Me.Field_8_9.Name = "Field_8_9"
        Me.Field_8_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_9.Size = New System.Drawing.Size(185, 45)
        Me.Field_8_9.TabIndex = 129
        Me.Field_8_9.Text = "8.9 Har du arbeid utenfor Norge eller på utenlandsk registrert skip?"
        Me.Field_8_9.UseVisualStyleBackColor = False
        '
        'Field_8_7_2
        '
        Me.Field_8_7_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_7_2.DockingControl = Nothing
        Me.Field_8_7_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_7_2.Location = New System.Drawing.Point(328, 224)
        Me.Field_8_7_2.Name = "Field_8_7_2"
        Me.Field_8_7_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_7_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_7_2.TabIndex = 125
        Me.Field_8_7_2.UseVisualStyleBackColor = False
        '
        'Field_8_7_1
        '
        Me.Field_8_7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_7_1.DockingControl = Nothing
        Me.Field_8_7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_7_1.Location = New System.Drawing.Point(304, 224)
        Me.Field_8_7_1.Name = "Field_8_7_1"
        Me.Field_8_7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_7_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_7_1.TabIndex = 123
        Me.Field_8_7_1.UseVisualStyleBackColor = False
        '
        'Field_8_5_3
        '
        Me.Field_8_5_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_8_5_3, True)
        Me.Field_8_5_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_8_5_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_8_5_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_8_5_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_8_5_3.Location = New System.Drawing.Point(312, 176)
        Me.Field_8_5_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_8_5_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_8_5_3, 0)
        Me.Field_8_5_3.Name = "Field_8_5_3"
        Me.Field_8_5_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_5_3.Size = New System.Drawing.Size(89, 20)
        Me.Field_8_5_3.TabIndex = 118
        '
        'Field_8_5_2
        '
        Me.Field_8_5_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_5_2.DockingControl = Nothing
        Me.Field_8_5_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_5_2.Location = New System.Drawing.Point(280, 176)
        Me.Field_8_5_2.Name = "Field_8_5_2"
        Me.Field_8_5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_5_2.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_5_2.TabIndex = 116
        Me.Field_8_5_2.UseVisualStyleBackColor = False
        '
        'Field_8_5_1
        '
        Me.Field_8_5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_5_1.DockingControl = Nothing
        Me.Field_8_5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_5_1.Location = New System.Drawing.Point(256, 176)
        Me.Field_8_5_1.Name = "Field_8_5_1"
        Me.Field_8_5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_5_1.Size = New System.Drawing.Size(25, 17)
        Me.Field_8_5_1.TabIndex = 114
        Me.Field_8_5_1.UseVisualStyleBackColor = False
        '
        'Field_8_4
        '
        Me.Field_8_4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Field_8_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_4.DockingControl = Nothing
        Me.Field_8_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_4.Location = New System.Drawing.Point(456, 112)
        Me.Field_8_4.Name = "Field_8_4"
        Me.Field_8_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_4.Size = New System.Drawing.Size(145, 45)
        Me.Field_8_4.TabIndex = 111
        Me.Field_8_4.Text = "8.4 Er du sykmeldt i flere arbeidsforhold?"
        Me.Field_8_4.UseVisualStyleBackColor = False
        '
        'Field_8_3
        '
        Me.Field_8_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_8_3, True)
        Me.Field_8_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_8_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_8_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_8_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_8_3.Location = New System.Drawing.Point(336, 128)
        Me.Field_8_3.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_8_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_8_3, 0)
        Me.Field_8_3.Name = "Field_8_3"
        Me.Field_8_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_3.Size = New System.Drawing.Size(89, 20)
        Me.Field_8_3.TabIndex = 110
        '
        'Field_8_1_8
        '
        Me.Field_8_1_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_8_1_8, True)
        Me.Field_8_1_8.BackColor = System.Drawing.SystemColors.Window
        Me.Field_8_1_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_8_1_8, OPUS.UI.General.FieldType.Plain)
        Me.Field_8_1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_8_1_8.Location = New System.Drawing.Point(104, 80)
        Me.Field_8_1_8.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.Field_8_1_8, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_8_1_8, 0)
        Me.Field_8_1_8.Name = "Field_8_1_8"
        Me.Field_8_1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_8.Size = New System.Drawing.Size(145, 20)
        Me.Field_8_1_8.TabIndex = 105
        '
        'Field_8_1_7
        '
        Me.Field_8_1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_7.DockingControl = Nothing
        Me.Field_8_1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_7.Location = New System.Drawing.Point(8, 64)
        Me.Field_8_1_7.Name = "Field_8_1_7"
        Me.Field_8_1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_7.Size = New System.Drawing.Size(89, 33)
        Me.Field_8_1_7.TabIndex = 103
        Me.Field_8_1_7.Text = "Annet"
        Me.Field_8_1_7.UseVisualStyleBackColor = False
        '
        'Field_8_1_6
        '
        Me.Field_8_1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_6.DockingControl = Nothing
        Me.Field_8_1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_6.Location = New System.Drawing.Point(536, 32)
        Me.Field_8_1_6.Name = "Field_8_1_6"
        Me.Field_8_1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_6.Size = New System.Drawing.Size(70, 33)
        Me.Field_8_1_6.TabIndex = 102
        Me.Field_8_1_6.Text = "Frilanser"
        Me.Field_8_1_6.UseVisualStyleBackColor = False
        '
        'Field_8_1_5
        '
        Me.Field_8_1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_5.DockingControl = Nothing
        Me.Field_8_1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_5.Location = New System.Drawing.Point(424, 32)
        Me.Field_8_1_5.Name = "Field_8_1_5"
        Me.Field_8_1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_5.Size = New System.Drawing.Size(110, 50)
        Me.Field_8_1_5.TabIndex = 101
        Me.Field_8_1_5.Text = "Selvst. næringsdr. dagmamma"
        Me.Field_8_1_5.UseVisualStyleBackColor = False
        '
        'Field_8_1_4
        '
        Me.Field_8_1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_4.DockingControl = Nothing
        Me.Field_8_1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_4.Location = New System.Drawing.Point(304, 32)
        Me.Field_8_1_4.Name = "Field_8_1_4"
        Me.Field_8_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_4.Size = New System.Drawing.Size(120, 33)
        Me.Field_8_1_4.TabIndex = 100
        Me.Field_8_1_4.Text = "Jordbruker/fisker/ reindriftsutøver"
        Me.Field_8_1_4.UseVisualStyleBackColor = False
        '
        'Field_8_1_3
        '
        Me.Field_8_1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_3.DockingControl = Nothing
        Me.Field_8_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_3.Location = New System.Drawing.Point(192, 32)
        Me.Field_8_1_3.Name = "Field_8_1_3"
        Me.Field_8_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_3.Size = New System.Drawing.Size(110, 33)
        Me.Field_8_1_3.TabIndex = 99
        Me.Field_8_1_3.Text = "Selvstendig næringsdrivende"
        Me.Field_8_1_3.UseVisualStyleBackColor = False
        '
        'Field_8_1_2
        '
        Me.Field_8_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_2.DockingControl = Nothing
        Me.Field_8_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_2.Location = New System.Drawing.Point(104, 32)
        Me.Field_8_1_2.Name = "Field_8_1_2"
        Me.Field_8_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_2.Size = New System.Drawing.Size(90, 33)
        Me.Field_8_1_2.TabIndex = 98
        Me.Field_8_1_2.Text = "Arbeidsledig"
        Me.Field_8_1_2.UseVisualStyleBackColor = False
        '
        'Field_8_1_1
        '
        Me.Field_8_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Field_8_1_1.DockingControl = Nothing
        Me.Field_8_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Field_8_1_1.Location = New System.Drawing.Point(8, 32)
        Me.Field_8_1_1.Name = "Field_8_1_1"
        Me.Field_8_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_8_1_1.Size = New System.Drawing.Size(89, 33)
        Me.Field_8_1_1.TabIndex = 97
        Me.Field_8_1_1.Text = "Arbeidstaker"
        Me.Field_8_1_1.UseVisualStyleBackColor = False
        '
        'Field_8_2
        '
        Me.Field_8_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_8_2.Checked = False
        Me.Field_8_2.Location = New System.Drawing.Point(8, 128)
        Me.Field_8_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_8_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_8_2.Name = "Field_8_2"
        Me.Field_8_2.ShowCheckBox = True
        Me.Field_8_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_8_2.TabIndex = 107
        '
        'Field_8_6
        '
        Me.Field_8_6.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_8_6.Checked = False
        Me.Field_8_6.Location = New System.Drawing.Point(472, 176)
        Me.Field_8_6.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_8_6.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_8_6.Name = "Field_8_6"
        Me.Field_8_6.ShowCheckBox = True
        Me.Field_8_6.Size = New System.Drawing.Size(97, 20)
        Me.Field_8_6.TabIndex = 120
        '
        'Field_8_8_1
        '
        Me.Field_8_8_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_8_8_1.Checked = False
        Me.Field_8_8_1.Location = New System.Drawing.Point(400, 224)
        Me.Field_8_8_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_8_8_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_8_8_1.Name = "Field_8_8_1"
        Me.Field_8_8_1.ShowCheckBox = True
        Me.Field_8_8_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_8_8_1.TabIndex = 127
        '
        'Field_8_8_2
        '
        Me.Field_8_8_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_8_8_2.Checked = False
        Me.Field_8_8_2.Location = New System.Drawing.Point(504, 224)
        Me.Field_8_8_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_8_8_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_8_8_2.Name = "Field_8_8_2"
        Me.Field_8_8_2.ShowCheckBox = True
        Me.Field_8_8_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_8_8_2.TabIndex = 128
        '
        'Field_8_13_1
        '
        Me.Field_8_13_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_8_13_1.Checked = False
        Me.Field_8_13_1.Location = New System.Drawing.Point(400, 320)
        Me.Field_8_13_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_8_13_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_8_13_1.Name = "Field_8_13_1"
        Me.Field_8_13_1.ShowCheckBox = True
        Me.Field_8_13_1.Size = New System.Drawing.Size(97, 20)
        Me.Field_8_13_1.TabIndex = 138
        '
        'Field_8_13_2
        '
        Me.Field_8_13_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_8_13_2.Checked = False
        Me.Field_8_13_2.Location = New System.Drawing.Point(504, 320)
        Me.Field_8_13_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_8_13_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_8_13_2.Name = "Field_8_13_2"
        Me.Field_8_13_2.ShowCheckBox = True
        Me.Field_8_13_2.Size = New System.Drawing.Size(97, 20)
        Me.Field_8_13_2.TabIndex = 139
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
        Me.Label61.TabIndex = 143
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
        Me.Label60.TabIndex = 141
        Me.Label60.Text = "Ja"
        '
        'Label59
        '
        Me.Label59.BorderColor = System.Drawing.Color.Black
        Me.Label59.BorderWidth = 1
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(8, 360)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(177, 53)
        Me.Label59.TabIndex = 140
        Me.Label59.Text = "8.14 Mottar du lønn fra arbeidsgiver ut over arbeidsgiverperioden?"
        '
        'Label58
        '
        Me.Label58.BorderColor = System.Drawing.Color.Black
        Me.Label58.BorderWidth = 1
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.Location = New System.Drawing.Point(400, 304)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(201, 17)
        Me.Label58.TabIndex = 137
        Me.Label58.Text = "8.13 f.o.m.- t.o.m"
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
        Me.Label57.TabIndex = 135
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
        Me.Label56.TabIndex = 133
        Me.Label56.Text = "Ja"
        '
        'Label55
        '
        Me.Label55.BorderColor = System.Drawing.Color.Black
        Me.Label55.BorderWidth = 1
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(8, 304)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(337, 41)
        Me.Label55.TabIndex = 132
        Me.Label55.Text = "8.12 Skal du oppholde deg i utlandet i det tidsrommet du krever sykepenger for Hv" & _
            "is ja, må du søke om å beholde sykepenger under utenlandsoppholdet?"
        '
        'Label54
        '
        Me.Label54.BorderColor = System.Drawing.Color.Black
        Me.Label54.BorderWidth = 1
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(400, 208)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(201, 17)
        Me.Label54.TabIndex = 126
        Me.Label54.Text = "8.8 f.o.m.- t.o.m"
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
        Me.Label53.TabIndex = 124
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
        Me.Label52.TabIndex = 122
        Me.Label52.Text = "Ja"
        '
        'Label51
        '
        Me.Label51.BorderColor = System.Drawing.Color.Black
        Me.Label51.BorderWidth = 1
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(8, 208)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(297, 45)
        Me.Label51.TabIndex = 121
        Me.Label51.Text = "8.7 Skal/har du avtalt med din arbeidsgiver at du skal avvikle permisjon eller fe" & _
            "rie i det tidsrommet du krever sykepenger for?"
        '
        'Label50
        '
        Me.Label50.BorderColor = System.Drawing.Color.Black
        Me.Label50.BorderWidth = 1
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(472, 160)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(135, 17)
        Me.Label50.TabIndex = 119
        Me.Label50.Text = "8.6 Arbeidsfør fra og med"
        '
        'Label49
        '
        Me.Label49.BorderColor = System.Drawing.Color.Black
        Me.Label49.BorderWidth = 1
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(312, 160)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(165, 17)
        Me.Label49.TabIndex = 117
        Me.Label49.Text = "Evt. hvor mange timer per uke?"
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
        Me.Label48.TabIndex = 115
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
        Me.Label47.TabIndex = 113
        Me.Label47.Text = "Ja"
        '
        'Label46
        '
        Me.Label46.BorderColor = System.Drawing.Color.Black
        Me.Label46.BorderWidth = 1
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(8, 160)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(249, 43)
        Me.Label46.TabIndex = 112
        Me.Label46.Text = "8.5 Har du utført arbeid hos arbeidsgiver nevnt i punkt 1.6 i den perioden du krev" & _
            "er sykepenger for?"
        '
        'Label45
        '
        Me.Label45.BorderColor = System.Drawing.Color.Black
        Me.Label45.BorderWidth = 1
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(336, 112)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(120, 17)
        Me.Label45.TabIndex = 109
        Me.Label45.Text = "Antall timer per uke?"
        '
        'Label44
        '
        Me.Label44.BorderColor = System.Drawing.Color.Black
        Me.Label44.BorderWidth = 1
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(152, 112)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(177, 43)
        Me.Label44.TabIndex = 108
        Me.Label44.Text = "8.3 Hva utgjør normal arbeidstid hos arbeidsgiver nevnt i punkt 1.6?"
        '
        'Label43
        '
        Me.Label43.BorderColor = System.Drawing.Color.Black
        Me.Label43.BorderWidth = 1
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(8, 112)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(150, 27)
        Me.Label43.TabIndex = 106
        Me.Label43.Text = "8.2 Oppgi første fraværsdag"
        '
        'Label42
        '
        Me.Label42.BorderColor = System.Drawing.Color.Black
        Me.Label42.BorderWidth = 1
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(104, 64)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(145, 17)
        Me.Label42.TabIndex = 104
        Me.Label42.Text = "Hvis annet, oppgi hva"
        '
        'Label41
        '
        Me.Label41.BorderColor = System.Drawing.Color.Black
        Me.Label41.BorderWidth = 1
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(8, 16)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(275, 17)
        Me.Label41.TabIndex = 96
        Me.Label41.Text = "8.1 Oppgi din yrkesstatus (sett ev. kryss for flere)"
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.Controls.Add(Me.Frame9)
        Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Size = New System.Drawing.Size(632, 599)
        Me._SSTab1_TabPage3.TabIndex = 3
        Me._SSTab1_TabPage3.Text = "Bakside Blankett C"
        '
        'Frame9
        '
        Me.Frame9.Controls.Add(Me.Field_C_12)
        Me.Frame9.Controls.Add(Me.Field_C_11)
        Me.Frame9.Controls.Add(Me.Field_C_9)
        Me.Frame9.Controls.Add(Me.Field_C_8)
        Me.Frame9.Controls.Add(Me.Field_C_7)
        Me.Frame9.Controls.Add(Me.Field_C_6)
        Me.Frame9.Controls.Add(Me.Field_C_5)
        Me.Frame9.Controls.Add(Me.Field_C_4)
        Me.Frame9.Controls.Add(Me.Field_C_3)
        Me.Frame9.Controls.Add(Me.Field_C_2)
        Me.Frame9.Controls.Add(Me.Field_C_1)
        Me.Frame9.Controls.Add(Me.Field_C_10)
        Me.Frame9.Controls.Add(Me.Label75)
        Me.Frame9.Controls.Add(Me.Label74)
        Me.Frame9.Controls.Add(Me.Label73)
        Me.Frame9.Controls.Add(Me.Label72)
        Me.Frame9.Controls.Add(Me.Label71)
        Me.Frame9.Controls.Add(Me.Label70)
        Me.Frame9.Controls.Add(Me.Label69)
        Me.Frame9.Controls.Add(Me.Label68)
        Me.Frame9.Controls.Add(Me.Label67)
        Me.Frame9.Controls.Add(Me.Label66)
        Me.Frame9.Controls.Add(Me.Label65)
        Me.Frame9.Controls.Add(Me.Label64)
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(3, 3)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(618, 593)
        Me.Frame9.TabIndex = 147
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Tilbakemelding fra arbeidsgiver til lege/sykmelder angående tilretteleggingsmulig" & _
            "heter"
        '
        'Field_C_12
        '
        Me.Field_C_12.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_12, True)
        Me.Field_C_12.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Field_C_12.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.Field_C_12, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_12.Location = New System.Drawing.Point(8, 456)
        Me.Field_C_12.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Field_C_12, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_12, 0)
        Me.Field_C_12.Multiline = True
        Me.Field_C_12.Name = "Field_C_12"
        Me.Field_C_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_12.Size = New System.Drawing.Size(593, 99)
        Me.Field_C_12.TabIndex = 171
        '
        'Field_C_11
        '
        Me.Field_C_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_11, True)
        Me.Field_C_11.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Field_C_11.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.Field_C_11, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_11.Location = New System.Drawing.Point(8, 336)
        Me.Field_C_11.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Field_C_11, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_11, 0)
        Me.Field_C_11.Multiline = True
        Me.Field_C_11.Name = "Field_C_11"
        Me.Field_C_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_11.Size = New System.Drawing.Size(593, 99)
        Me.Field_C_11.TabIndex = 169
        '
        'Field_C_9
        '
        Me.Field_C_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_9, True)
        Me.Field_C_9.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Field_C_9.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.Field_C_9, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_9.Location = New System.Drawing.Point(8, 152)
        Me.Field_C_9.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Field_C_9, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_9, 0)
        Me.Field_C_9.Multiline = True
        Me.Field_C_9.Name = "Field_C_9"
        Me.Field_C_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_9.Size = New System.Drawing.Size(593, 147)
        Me.Field_C_9.TabIndex = 165
        '
        'Field_C_8
        '
        Me.Field_C_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_8, True)
        Me.Field_C_8.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_8, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_8.Location = New System.Drawing.Point(456, 112)
        Me.Field_C_8.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.Field_C_8, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_8, 0)
        Me.Field_C_8.Name = "Field_C_8"
        Me.Field_C_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_8.Size = New System.Drawing.Size(145, 20)
        Me.Field_C_8.TabIndex = 163
        '
        'Field_C_7
        '
        Me.Field_C_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_7, True)
        Me.Field_C_7.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_7, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_7.Location = New System.Drawing.Point(304, 112)
        Me.Field_C_7.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_C_7, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_7, 0)
        Me.Field_C_7.Name = "Field_C_7"
        Me.Field_C_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_7.Size = New System.Drawing.Size(145, 20)
        Me.Field_C_7.TabIndex = 161
        '
        'Field_C_6
        '
        Me.Field_C_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_6, True)
        Me.Field_C_6.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_6, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_6.Location = New System.Drawing.Point(8, 112)
        Me.Field_C_6.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.Field_C_6, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_6, 0)
        Me.Field_C_6.Name = "Field_C_6"
        Me.Field_C_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_6.Size = New System.Drawing.Size(289, 20)
        Me.Field_C_6.TabIndex = 159
        '
        'Field_C_5
        '
        Me.Field_C_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_5, True)
        Me.Field_C_5.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_5, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_5.Location = New System.Drawing.Point(456, 72)
        Me.Field_C_5.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.Field_C_5, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_5, 0)
        Me.Field_C_5.Name = "Field_C_5"
        Me.Field_C_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_5.Size = New System.Drawing.Size(145, 20)
        Me.Field_C_5.TabIndex = 157
        '
        'Field_C_4
        '
        Me.Field_C_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_4, True)
        Me.Field_C_4.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_4, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_4.Location = New System.Drawing.Point(304, 72)
        Me.Field_C_4.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.Field_C_4, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_4, 0)
        Me.Field_C_4.Name = "Field_C_4"
        Me.Field_C_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_4.Size = New System.Drawing.Size(145, 20)
        Me.Field_C_4.TabIndex = 155
        '
        'Field_C_3
        '
        Me.Field_C_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_3, True)
        Me.Field_C_3.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_3, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_3.Location = New System.Drawing.Point(8, 72)
        Me.Field_C_3.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_C_3, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_3, 0)
        Me.Field_C_3.Name = "Field_C_3"
        Me.Field_C_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_3.Size = New System.Drawing.Size(289, 20)
        Me.Field_C_3.TabIndex = 153
        '
        'Field_C_2
        '
        Me.Field_C_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_2, True)
        Me.Field_C_2.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_2, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_2.Location = New System.Drawing.Point(456, 32)
        Me.Field_C_2.MaxLength = 11
        Me.ErrorProvider.SetMaxSize(Me.Field_C_2, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_2, 0)
        Me.Field_C_2.Name = "Field_C_2"
        Me.Field_C_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_2.Size = New System.Drawing.Size(145, 20)
        Me.Field_C_2.TabIndex = 151
        '
        'Field_C_1
        '
        Me.Field_C_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Field_C_1, True)
        Me.Field_C_1.BackColor = System.Drawing.SystemColors.Window
        Me.Field_C_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Field_C_1, OPUS.UI.General.FieldType.Plain)
        Me.Field_C_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Field_C_1.Location = New System.Drawing.Point(8, 32)
        Me.Field_C_1.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.Field_C_1, 0)
        Me.ErrorProvider.SetMinSize(Me.Field_C_1, 0)
        Me.Field_C_1.Name = "Field_C_1"
        Me.Field_C_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Field_C_1.Size = New System.Drawing.Size(441, 20)
        Me.Field_C_1.TabIndex = 149
        '
        'Field_C_10
        '
        Me.Field_C_10.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.Field_C_10.Checked = False
        Me.Field_C_10.Location = New System.Drawing.Point(504, 304)
        Me.Field_C_10.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.Field_C_10.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Field_C_10.Name = "Field_C_10"
        Me.Field_C_10.ShowCheckBox = True
        Me.Field_C_10.Size = New System.Drawing.Size(97, 20)
        Me.Field_C_10.TabIndex = 167
        '
        'Label75
        '
        Me.Label75.BorderColor = System.Drawing.Color.Black
        Me.Label75.BorderWidth = 1
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label75.Location = New System.Drawing.Point(170, 304)
        Me.Label75.Name = "Label75"
        Me.Label75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label75.Size = New System.Drawing.Size(345, 17)
        Me.Label75.TabIndex = 166
        Me.Label75.Text = "Dato for neste oppfølgingssamtale (senest før evt. ny konsultasjon)"
        '
        'Label74
        '
        Me.Label74.BorderColor = System.Drawing.Color.Black
        Me.Label74.BorderWidth = 1
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label74.Location = New System.Drawing.Point(8, 440)
        Me.Label74.Name = "Label74"
        Me.Label74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label74.Size = New System.Drawing.Size(593, 17)
        Me.Label74.TabIndex = 170
        Me.Label74.Text = "Tilbakemelding til sykemelder tas med til en eventuell ny konsultasjon"
        '
        'Label73
        '
        Me.Label73.BorderColor = System.Drawing.Color.Black
        Me.Label73.BorderWidth = 1
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label73.Location = New System.Drawing.Point(8, 320)
        Me.Label73.Name = "Label73"
        Me.Label73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label73.Size = New System.Drawing.Size(593, 17)
        Me.Label73.TabIndex = 168
        Me.Label73.Text = "Tilrettelegging ikke mulig - Begrunn"
        '
        'Label72
        '
        Me.Label72.BorderColor = System.Drawing.Color.Black
        Me.Label72.BorderWidth = 1
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.Location = New System.Drawing.Point(8, 136)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(593, 17)
        Me.Label72.TabIndex = 164
        Me.Label72.Text = "Tilretteleggingstiltak"
        '
        'Label71
        '
        Me.Label71.BorderColor = System.Drawing.Color.Black
        Me.Label71.BorderWidth = 1
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(456, 96)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(145, 17)
        Me.Label71.TabIndex = 162
        Me.Label71.Text = "Tlf. / Mobiltlf."
        '
        'Label70
        '
        Me.Label70.BorderColor = System.Drawing.Color.Black
        Me.Label70.BorderWidth = 1
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Location = New System.Drawing.Point(304, 96)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(145, 17)
        Me.Label70.TabIndex = 160
        Me.Label70.Text = "Kontaktperson"
        '
        'Label69
        '
        Me.Label69.BorderColor = System.Drawing.Color.Black
        Me.Label69.BorderWidth = 1
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Location = New System.Drawing.Point(8, 96)
        Me.Label69.Name = "Label69"
        Me.Label69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label69.Size = New System.Drawing.Size(289, 17)
        Me.Label69.TabIndex = 158
        Me.Label69.Text = "Navn på eventuell bedriftshelsetjeneste"
        '
        'Label68
        '
        Me.Label68.BorderColor = System.Drawing.Color.Black
        Me.Label68.BorderWidth = 1
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Location = New System.Drawing.Point(456, 56)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label68.Size = New System.Drawing.Size(145, 17)
        Me.Label68.TabIndex = 156
        Me.Label68.Text = "Tlf. / Mobiltlf."
        '
        'Label67
        '
        Me.Label67.BorderColor = System.Drawing.Color.Black
        Me.Label67.BorderWidth = 1
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(304, 56)
        Me.Label67.Name = "Label67"
        Me.Label67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label67.Size = New System.Drawing.Size(145, 17)
        Me.Label67.TabIndex = 154
        Me.Label67.Text = "Nærmeste leders navn"
        '
        'Label66
        '
        Me.Label66.BorderColor = System.Drawing.Color.Black
        Me.Label66.BorderWidth = 1
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Location = New System.Drawing.Point(8, 56)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(145, 17)
        Me.Label66.TabIndex = 152
        Me.Label66.Text = "Arbeidsgiver"
        '
        'Label65
        '
        Me.Label65.BorderColor = System.Drawing.Color.Black
        Me.Label65.BorderWidth = 1
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(456, 16)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(145, 17)
        Me.Label65.TabIndex = 150
        Me.Label65.Text = "Fødselsnummer (11 siffer)"
        '
        'Label64
        '
        Me.Label64.BorderColor = System.Drawing.Color.Black
        Me.Label64.BorderWidth = 1
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Location = New System.Drawing.Point(8, 16)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label64.Size = New System.Drawing.Size(129, 17)
        Me.Label64.TabIndex = 148
        Me.Label64.Text = "Arbeidstakers navn"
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
        Me.cmdOKSend.TabIndex = 175
        Me.cmdOKSend.Text = "&OK - Send"
        Me.cmdOKSend.UseVisualStyleBackColor = False
        '
        'frm_NAV0807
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
        Me.Name = "frm_NAV0807"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vurdering av arbeidsmulighet / sykemelding"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.Frame7.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me.Frame8.ResumeLayout(False)
        Me.Frame8.PerformLayout()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me.Frame9.ResumeLayout(False)
        Me.Frame9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
