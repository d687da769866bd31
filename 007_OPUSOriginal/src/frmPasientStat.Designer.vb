Partial Class frmPasientStat
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Public WithEvents _chkBox_8 As OPUS.UI.General.OpusCheckBox
	Public WithEvents txtDagar As OPUS.UI.General.OpusTextBox
	Public WithEvents _chkBox_0 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_3 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_4 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_5 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_6 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_7 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkBox_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkBoxActive As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkBoxNotActive As OPUS.UI.General.OpusCheckBox
	Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
	Public WithEvents cboDato0 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents cboDato1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
	Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
	Public WithEvents cmdChange As OPUS.UI.General.OpusButton
	Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Public WithEvents VelgPB As OPUS.UI.General.OpusButton
	Public WithEvents PB1 As System.Windows.Forms.ProgressBar
	Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Public WithEvents chkBox As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents img As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents pic As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
	Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents optAll As OPUS.UI.General.OpusRadioButton
	Public WithEvents optClinic As OPUS.UI.General.OpusRadioButton
	Public WithEvents cboClinic As OPUS.UI.General.OpusComboBox
	Public WithEvents optBeh As OPUS.UI.General.OpusRadioButton
	Public WithEvents cboBeh As OPUS.UI.General.OpusComboBox
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPasientStat))
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox
        Me.cboDato0 = New OPUS.UI.General.OpusDateTimePicker
        Me.cboDato1 = New OPUS.UI.General.OpusDateTimePicker
        Me.txtDagar = New OPUS.UI.General.OpusTextBox
        Me._chkBox_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_4 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_5 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_6 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_7 = New OPUS.UI.General.OpusCheckBox
        Me._chkBox_8 = New OPUS.UI.General.OpusCheckBox
        Me.chkBoxActive = New OPUS.UI.General.OpusCheckBox
        Me.chkBoxNotActive = New OPUS.UI.General.OpusCheckBox
        Me.cmdExcel = New OPUS.UI.General.OpusButton
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.cmdChange = New OPUS.UI.General.OpusButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.VelgPB = New OPUS.UI.General.OpusButton
        Me.PB1 = New System.Windows.Forms.ProgressBar
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.chkBox = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.img = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.pic = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me.optAll = New OPUS.UI.General.OpusRadioButton
        Me.optClinic = New OPUS.UI.General.OpusRadioButton
        Me.cboClinic = New OPUS.UI.General.OpusComboBox
        Me.optBeh = New OPUS.UI.General.OpusRadioButton
        Me.cboBeh = New OPUS.UI.General.OpusComboBox
        Me.lblDays = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame3.Controls.Add(Me.lblDays)
        Me.Frame3.Controls.Add(Me.cboDato0)
        Me.Frame3.Controls.Add(Me.cboDato1)
        Me.Frame3.Controls.Add(Me.txtDagar)
        Me.Frame3.Controls.Add(Me._chkBox_0)
        Me.Frame3.Controls.Add(Me._chkBox_1)
        Me.Frame3.Controls.Add(Me._chkBox_2)
        Me.Frame3.Controls.Add(Me._chkBox_3)
        Me.Frame3.Controls.Add(Me._chkBox_4)
        Me.Frame3.Controls.Add(Me._chkBox_5)
        Me.Frame3.Controls.Add(Me._chkBox_6)
        Me.Frame3.Controls.Add(Me._chkBox_7)
        Me.Frame3.Controls.Add(Me._chkBox_8)
        Me.Frame3.Controls.Add(Me.chkBoxActive)
        Me.Frame3.Controls.Add(Me.chkBoxNotActive)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(292, 3)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(826, 123)
        Me.Frame3.TabIndex = 0
        Me.Frame3.TabStop = False
        '
        'cboDato0
        '
        Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato0.Location = New System.Drawing.Point(128, 16)
        Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato0.Name = "cboDato0"
        Me.cboDato0.Size = New System.Drawing.Size(83, 20)
        Me.cboDato0.TabIndex = 2
        '
        'cboDato1
        '
        Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato1.Location = New System.Drawing.Point(217, 16)
        Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato1.Name = "cboDato1"
        Me.cboDato1.Size = New System.Drawing.Size(83, 20)
        Me.cboDato1.TabIndex = 1
        '
        'txtDagar
        '
        Me.txtDagar.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDagar, True)
        Me.txtDagar.BackColor = System.Drawing.SystemColors.Window
        Me.txtDagar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDagar, OPUS.UI.General.FieldType.All)
        Me.txtDagar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDagar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDagar.Location = New System.Drawing.Point(254, 97)
        Me.txtDagar.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDagar, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDagar, 0)
        Me.txtDagar.Name = "txtDagar"
        Me.txtDagar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDagar.Size = New System.Drawing.Size(46, 20)
        Me.txtDagar.TabIndex = 5
        '
        '_chkBox_0
        '
        Me._chkBox_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_0.DockingControl = Nothing
        Me._chkBox_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_0, CType(0, Short))
        Me._chkBox_0.Location = New System.Drawing.Point(8, 19)
        Me._chkBox_0.Name = "_chkBox_0"
        Me._chkBox_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_0.Size = New System.Drawing.Size(117, 17)
        Me._chkBox_0.TabIndex = 0
        Me._chkBox_0.Text = "Reg. f.o.m./t.o.m:"
        Me._chkBox_0.UseVisualStyleBackColor = False
        '
        '_chkBox_1
        '
        Me._chkBox_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_1.DockingControl = Nothing
        Me._chkBox_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_1, CType(1, Short))
        Me._chkBox_1.Location = New System.Drawing.Point(165, 46)
        Me._chkBox_1.Name = "_chkBox_1"
        Me._chkBox_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_1.Size = New System.Drawing.Size(139, 17)
        Me._chkBox_1.TabIndex = 3
        Me._chkBox_1.Text = "Reg. på denne beh."
        Me._chkBox_1.UseVisualStyleBackColor = False
        '
        '_chkBox_2
        '
        Me._chkBox_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_2.DockingControl = Nothing
        Me._chkBox_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_2, CType(2, Short))
        Me._chkBox_2.Location = New System.Drawing.Point(320, 19)
        Me._chkBox_2.Name = "_chkBox_2"
        Me._chkBox_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_2.Size = New System.Drawing.Size(122, 17)
        Me._chkBox_2.TabIndex = 6
        Me._chkBox_2.Text = "Sluttet/flyttet"
        Me._chkBox_2.UseVisualStyleBackColor = False
        '
        '_chkBox_3
        '
        Me._chkBox_3.Checked = True
        Me._chkBox_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkBox_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_3.DockingControl = Nothing
        Me._chkBox_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_3, CType(3, Short))
        Me._chkBox_3.Location = New System.Drawing.Point(320, 46)
        Me._chkBox_3.Name = "_chkBox_3"
        Me._chkBox_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_3.Size = New System.Drawing.Size(122, 17)
        Me._chkBox_3.TabIndex = 7
        Me._chkBox_3.Text = "Ikke sluttet/flyttet"
        Me._chkBox_3.UseVisualStyleBackColor = False
        '
        '_chkBox_4
        '
        Me._chkBox_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_4.DockingControl = Nothing
        Me._chkBox_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_4, CType(4, Short))
        Me._chkBox_4.Location = New System.Drawing.Point(460, 19)
        Me._chkBox_4.Name = "_chkBox_4"
        Me._chkBox_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_4.Size = New System.Drawing.Size(108, 17)
        Me._chkBox_4.TabIndex = 8
        Me._chkBox_4.Text = "Død"
        Me._chkBox_4.UseVisualStyleBackColor = False
        '
        '_chkBox_5
        '
        Me._chkBox_5.Checked = True
        Me._chkBox_5.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkBox_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_5.DockingControl = Nothing
        Me._chkBox_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_5, CType(5, Short))
        Me._chkBox_5.Location = New System.Drawing.Point(460, 46)
        Me._chkBox_5.Name = "_chkBox_5"
        Me._chkBox_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_5.Size = New System.Drawing.Size(108, 17)
        Me._chkBox_5.TabIndex = 9
        Me._chkBox_5.Text = "Ikke død"
        Me._chkBox_5.UseVisualStyleBackColor = False
        '
        '_chkBox_6
        '
        Me._chkBox_6.Checked = True
        Me._chkBox_6.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkBox_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_6.DockingControl = Nothing
        Me._chkBox_6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_6, CType(6, Short))
        Me._chkBox_6.Location = New System.Drawing.Point(8, 75)
        Me._chkBox_6.Name = "_chkBox_6"
        Me._chkBox_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_6.Size = New System.Drawing.Size(139, 17)
        Me._chkBox_6.TabIndex = 10
        Me._chkBox_6.Text = "Reg. med nummer"
        Me._chkBox_6.UseVisualStyleBackColor = False
        '
        '_chkBox_7
        '
        Me._chkBox_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_7.DockingControl = Nothing
        Me._chkBox_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_7, CType(7, Short))
        Me._chkBox_7.Location = New System.Drawing.Point(8, 46)
        Me._chkBox_7.Name = "_chkBox_7"
        Me._chkBox_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_7.Size = New System.Drawing.Size(139, 17)
        Me._chkBox_7.TabIndex = 11
        Me._chkBox_7.Text = "Reg. uten nummer"
        Me._chkBox_7.UseVisualStyleBackColor = False
        '
        '_chkBox_8
        '
        Me._chkBox_8.Checked = True
        Me._chkBox_8.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkBox_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBox_8.DockingControl = Nothing
        Me._chkBox_8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBox_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBox.SetIndex(Me._chkBox_8, CType(8, Short))
        Me._chkBox_8.Location = New System.Drawing.Point(165, 75)
        Me._chkBox_8.Name = "_chkBox_8"
        Me._chkBox_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBox_8.Size = New System.Drawing.Size(150, 17)
        Me._chkBox_8.TabIndex = 4
        Me._chkBox_8.Text = "Sista jranteckn. Dagar:"
        Me._chkBox_8.UseVisualStyleBackColor = False
        '
        'chkBoxActive
        '
        Me.chkBoxActive.Checked = True
        Me.chkBoxActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoxActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBoxActive.DockingControl = Nothing
        Me.chkBoxActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBoxActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBoxActive.Location = New System.Drawing.Point(320, 75)
        Me.chkBoxActive.Name = "chkBoxActive"
        Me.chkBoxActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBoxActive.Size = New System.Drawing.Size(122, 17)
        Me.chkBoxActive.TabIndex = 7
        Me.chkBoxActive.Text = "Active"
        Me.chkBoxActive.UseVisualStyleBackColor = False
        '
        'chkBoxNotActive
        '
        Me.chkBoxNotActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBoxNotActive.DockingControl = Nothing
        Me.chkBoxNotActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBoxNotActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBoxNotActive.Location = New System.Drawing.Point(460, 75)
        Me.chkBoxNotActive.Name = "chkBoxNotActive"
        Me.chkBoxNotActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBoxNotActive.Size = New System.Drawing.Size(122, 17)
        Me.chkBoxNotActive.TabIndex = 7
        Me.chkBoxNotActive.Text = "Not active"
        Me.chkBoxNotActive.UseVisualStyleBackColor = False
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
        Me.cmdExcel.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Right
        Me.cmdExcel.Location = New System.Drawing.Point(616, 502)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcel.Size = New System.Drawing.Size(24, 23)
        Me.cmdExcel.TabIndex = 14
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Right
        Me.cmdPrint.Location = New System.Drawing.Point(646, 502)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(24, 23)
        Me.cmdPrint.TabIndex = 15
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdChange
        '
        Me.cmdChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChange.BackColor = System.Drawing.Color.Transparent
        Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChange.DockingControl = Nothing
        Me.cmdChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChange.Location = New System.Drawing.Point(521, 502)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChange.Size = New System.Drawing.Size(89, 23)
        Me.cmdChange.TabIndex = 13
        Me.cmdChange.Text = "Patientlojalitet"
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(757, 502)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 17
        Me.AvbrytPB.Text = "&Lukk"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'VelgPB
        '
        Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VelgPB.BackColor = System.Drawing.Color.Transparent
        Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelgPB.DockingControl = Nothing
        Me.VelgPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelgPB.Location = New System.Drawing.Point(676, 502)
        Me.VelgPB.Name = "VelgPB"
        Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelgPB.Size = New System.Drawing.Size(75, 23)
        Me.VelgPB.TabIndex = 16
        Me.VelgPB.Text = "&Velg"
        Me.VelgPB.UseVisualStyleBackColor = False
        '
        'PB1
        '
        Me.PB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PB1.Location = New System.Drawing.Point(8, 508)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(238, 17)
        Me.PB1.TabIndex = 18
        Me.PB1.Visible = False
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(8, 132)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(824, 364)
        Me.TDBGrid.TabIndex = 12
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.optAll)
        Me.Frame1.Controls.Add(Me.optClinic)
        Me.Frame1.Controls.Add(Me.cboClinic)
        Me.Frame1.Controls.Add(Me.optBeh)
        Me.Frame1.Controls.Add(Me.cboBeh)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(6, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(280, 120)
        Me.Frame1.TabIndex = 12
        Me.Frame1.TabStop = False
        '
        'optAll
        '
        Me.optAll.BackColor = System.Drawing.Color.Transparent
        Me.optAll.Checked = True
        Me.optAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAll.Location = New System.Drawing.Point(6, 14)
        Me.optAll.Name = "optAll"
        Me.optAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAll.Size = New System.Drawing.Size(79, 19)
        Me.optAll.TabIndex = 16
        Me.optAll.TabStop = True
        Me.optAll.Text = "All"
        Me.optAll.UseVisualStyleBackColor = False
        '
        'optClinic
        '
        Me.optClinic.BackColor = System.Drawing.Color.Transparent
        Me.optClinic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optClinic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optClinic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClinic.Location = New System.Drawing.Point(6, 46)
        Me.optClinic.Name = "optClinic"
        Me.optClinic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optClinic.Size = New System.Drawing.Size(79, 19)
        Me.optClinic.TabIndex = 17
        Me.optClinic.TabStop = True
        Me.optClinic.Text = "Business:"
        Me.optClinic.UseVisualStyleBackColor = False
        '
        'cboClinic
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboClinic, True)
        Me.cboClinic.BackColor = System.Drawing.SystemColors.Window
        Me.cboClinic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboClinic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboClinic, OPUS.UI.General.FieldType.All)
        Me.cboClinic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboClinic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboClinic.IntegralHeight = False
        Me.cboClinic.Location = New System.Drawing.Point(87, 44)
        Me.ErrorProvider.SetMaxSize(Me.cboClinic, 0)
        Me.ErrorProvider.SetMinSize(Me.cboClinic, 0)
        Me.cboClinic.Name = "cboClinic"
        Me.cboClinic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboClinic.Size = New System.Drawing.Size(186, 22)
        Me.cboClinic.TabIndex = 1
        '
        'optBeh
        '
        Me.optBeh.BackColor = System.Drawing.Color.Transparent
        Me.optBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBeh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBeh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBeh.Location = New System.Drawing.Point(6, 78)
        Me.optBeh.Name = "optBeh"
        Me.optBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBeh.Size = New System.Drawing.Size(79, 19)
        Me.optBeh.TabIndex = 16
        Me.optBeh.TabStop = True
        Me.optBeh.Text = "Employee:"
        Me.optBeh.UseVisualStyleBackColor = False
        '
        'cboBeh
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBeh, True)
        Me.cboBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBeh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboBeh, OPUS.UI.General.FieldType.All)
        Me.cboBeh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBeh.IntegralHeight = False
        Me.cboBeh.Location = New System.Drawing.Point(87, 76)
        Me.ErrorProvider.SetMaxSize(Me.cboBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBeh, 0)
        Me.cboBeh.Name = "cboBeh"
        Me.cboBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBeh.Size = New System.Drawing.Size(186, 22)
        Me.cboBeh.TabIndex = 0
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(162, 100)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(32, 14)
        Me.lblDays.TabIndex = 12
        Me.lblDays.Text = "Days"
        '
        'frmPasientStat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(840, 534)
        Me.Controls.Add(Me.PB1)
        Me.Controls.Add(Me.cmdExcel)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdChange)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.VelgPB)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(11, 30)
        Me.Name = "frmPasientStat"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Patient statistics"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDays As System.Windows.Forms.Label
#End Region

End Class
