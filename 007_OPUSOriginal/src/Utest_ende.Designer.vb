Partial Class Utestående
    Inherits OPUS.UI.General.frmBase

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents VelgPB As OPUS.UI.General.OpusButton
    Public WithEvents LukkPB As OPUS.UI.General.OpusButton
    Public WithEvents Label1_1 As OPUS.UI.General.OpusLabel
    Public WithEvents TotalTVR As OPUS.UI.General.OpusLabel
    Public WithEvents TotalL As OPUS.UI.General.OpusLabel
    Public WithEvents Label1_2 As OPUS.UI.General.OpusLabel
    Public WithEvents TotalU As OPUS.UI.General.OpusLabel
    Public WithEvents TotalSaldo As OPUS.UI.General.OpusLabel
    Public WithEvents Label1_0 As OPUS.UI.General.OpusLabel
    Friend WithEvents UtskriftPB As OPUS.UI.General.OpusButton
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As OPUS.UI.General.OpusPanel
    Public WithEvents SSDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboKlinikk As OPUS.UI.General.OpusComboBox
    Public WithEvents FakturertOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents UfakturertOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents ForfaltOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents TotaltOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents lblKlinikk As OPUS.UI.General.OpusLabel
    Friend WithEvents GroupBox2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents chkSelectTVR As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkShowZero As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkShowSSN As OPUS.UI.General.OpusCheckBox
    Public WithEvents optSum_2 As OPUS.UI.General.OpusRadioButton
    Public WithEvents optSum_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents optSum_0 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents GroupBox1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents EgetOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents FellesOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents KlinikkOpt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents SS As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ExcelPB As OPUS.UI.General.OpusButton
    Public WithEvents IkkeSentFKOpt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents btnExportToPDF As OPUS.UI.General.OpusButton
    Friend WithEvents SaveFileDialogPDF As System.Windows.Forms.SaveFileDialog

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Utestående))
        Me.chkSelectTVR = New OPUS.UI.General.OpusCheckBox()
        Me.chkShowZero = New OPUS.UI.General.OpusCheckBox()
        Me.chkShowSSN = New OPUS.UI.General.OpusCheckBox()
        Me.SS = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.VelgPB = New OPUS.UI.General.OpusButton()
        Me.LukkPB = New OPUS.UI.General.OpusButton()
        Me.Label1_1 = New OPUS.UI.General.OpusLabel()
        Me.TotalTVR = New OPUS.UI.General.OpusLabel()
        Me.TotalL = New OPUS.UI.General.OpusLabel()
        Me.Label1_2 = New OPUS.UI.General.OpusLabel()
        Me.TotalU = New OPUS.UI.General.OpusLabel()
        Me.TotalSaldo = New OPUS.UI.General.OpusLabel()
        Me.Label1_0 = New OPUS.UI.General.OpusLabel()
        Me.UtskriftPB = New OPUS.UI.General.OpusButton()
        Me.ExcelPB = New OPUS.UI.General.OpusButton()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New OPUS.UI.General.OpusPanel()
        Me.IkkeSentFKOpt = New OPUS.UI.General.OpusRadioButton()
        Me.cboKlinikk = New OPUS.UI.General.OpusComboBox()
        Me.lblKlinikk = New OPUS.UI.General.OpusLabel()
        Me.GroupBox1 = New OPUS.UI.General.OpusGroupBox()
        Me.EgetOpt = New OPUS.UI.General.OpusRadioButton()
        Me.FellesOpt = New OPUS.UI.General.OpusRadioButton()
        Me.KlinikkOpt = New OPUS.UI.General.OpusRadioButton()
        Me.GroupBox2 = New OPUS.UI.General.OpusGroupBox()
        Me.optSum_2 = New OPUS.UI.General.OpusRadioButton()
        Me.optSum_1 = New OPUS.UI.General.OpusRadioButton()
        Me.optSum_0 = New OPUS.UI.General.OpusRadioButton()
        Me.SSDate = New OPUS.UI.General.OpusDateTimePicker()
        Me.FakturertOpt = New OPUS.UI.General.OpusRadioButton()
        Me.UfakturertOpt = New OPUS.UI.General.OpusRadioButton()
        Me.ForfaltOpt = New OPUS.UI.General.OpusRadioButton()
        Me.TotaltOpt = New OPUS.UI.General.OpusRadioButton()
        Me.btnExportToPDF = New OPUS.UI.General.OpusButton()
        Me.SaveFileDialogPDF = New System.Windows.Forms.SaveFileDialog()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSelectTVR
        '
        Me.chkSelectTVR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSelectTVR.DockingControl = Nothing
        Me.chkSelectTVR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectTVR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSelectTVR.Location = New System.Drawing.Point(646, 11)
        Me.chkSelectTVR.Name = "chkSelectTVR"
        Me.chkSelectTVR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSelectTVR.Size = New System.Drawing.Size(175, 25)
        Me.chkSelectTVR.TabIndex = 9
        Me.chkSelectTVR.Text = "Visa TVR"
        Me.toolTip.SetToolTip(Me.chkSelectTVR, "X = Det finns belopp att debitera")
        Me.chkSelectTVR.UseVisualStyleBackColor = False
        Me.chkSelectTVR.Visible = False
        '
        'chkShowZero
        '
        Me.chkShowZero.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowZero.DockingControl = Nothing
        Me.chkShowZero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowZero.Location = New System.Drawing.Point(646, 31)
        Me.chkShowZero.Name = "chkShowZero"
        Me.chkShowZero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowZero.Size = New System.Drawing.Size(175, 38)
        Me.chkShowZero.TabIndex = 9
        Me.chkShowZero.Text = "Visa patienter med ofakturerat på totalt 0 kr"
        Me.toolTip.SetToolTip(Me.chkShowZero, "Ofakturerade linjer med totalt 0 kr")
        Me.chkShowZero.UseVisualStyleBackColor = False
        '
        'chkShowSSN
        '
        Me.chkShowSSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowSSN.DockingControl = Nothing
        Me.chkShowSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowSSN.Location = New System.Drawing.Point(646, 70)
        Me.chkShowSSN.Name = "chkShowSSN"
        Me.chkShowSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowSSN.Size = New System.Drawing.Size(175, 25)
        Me.chkShowSSN.TabIndex = 42
        Me.chkShowSSN.Text = "Show SSN"
        Me.chkShowSSN.Checked = False
        Me.chkShowSSN.UseVisualStyleBackColor = False
        Me.chkShowSSN.Visible = False
        '
        'SS
        '
        Me.SS.AllowUpdate = False
        Me.SS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SS.GroupByCaption = "Drag a column header here to group by that column"
        Me.SS.Images.Add(CType(resources.GetObject("SS.Images"), System.Drawing.Image))
        Me.SS.Location = New System.Drawing.Point(0, 110)
        Me.SS.Name = "SS"
        Me.SS.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.SS.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.SS.PreviewInfo.ZoomFactor = 75.0R
        Me.SS.PrintInfo.PageSettings = CType(resources.GetObject("SS.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.SS.Size = New System.Drawing.Size(840, 340)
        Me.SS.TabIndex = 10
        Me.SS.Text = "SS"
        Me.SS.PropBag = resources.GetString("SS.PropBag")
        '
        'VelgPB
        '
        Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VelgPB.BackColor = System.Drawing.Color.Transparent
        Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelgPB.DockingControl = Nothing
        Me.VelgPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelgPB.Location = New System.Drawing.Point(676, 502)
        Me.VelgPB.Name = "VelgPB"
        Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelgPB.Size = New System.Drawing.Size(75, 23)
        Me.VelgPB.TabIndex = 12
        Me.VelgPB.Text = "&Velg"
        Me.VelgPB.UseVisualStyleBackColor = False
        '
        'LukkPB
        '
        Me.LukkPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LukkPB.BackColor = System.Drawing.Color.Transparent
        Me.LukkPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.LukkPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.LukkPB.DockingControl = Nothing
        Me.LukkPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LukkPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LukkPB.Location = New System.Drawing.Point(757, 502)
        Me.LukkPB.Name = "LukkPB"
        Me.LukkPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LukkPB.Size = New System.Drawing.Size(75, 23)
        Me.LukkPB.TabIndex = 13
        Me.LukkPB.Text = "&Lukk"
        Me.LukkPB.UseVisualStyleBackColor = False
        '
        'Label1_1
        '
        Me.Label1_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1_1.BorderColor = System.Drawing.Color.Black
        Me.Label1_1.BorderWidth = 1
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(370, 456)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(150, 17)
        Me.Label1_1.TabIndex = 37
        Me.Label1_1.Text = "Sum ikke overført Tk:"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_1.Visible = False
        '
        'TotalTVR
        '
        Me.TotalTVR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalTVR.BorderColor = System.Drawing.Color.Black
        Me.TotalTVR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalTVR.BorderWidth = 1
        Me.TotalTVR.Cursor = System.Windows.Forms.Cursors.Default
        Me.TotalTVR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTVR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalTVR.Location = New System.Drawing.Point(523, 454)
        Me.TotalTVR.Name = "TotalTVR"
        Me.TotalTVR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalTVR.Size = New System.Drawing.Size(80, 17)
        Me.TotalTVR.TabIndex = 32
        Me.TotalTVR.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TotalTVR.Visible = False
        '
        'TotalL
        '
        Me.TotalL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalL.BorderColor = System.Drawing.Color.Black
        Me.TotalL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalL.BorderWidth = 1
        Me.TotalL.Cursor = System.Windows.Forms.Cursors.Default
        Me.TotalL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalL.Location = New System.Drawing.Point(669, 455)
        Me.TotalL.Name = "TotalL"
        Me.TotalL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalL.Size = New System.Drawing.Size(80, 17)
        Me.TotalL.TabIndex = 28
        Me.TotalL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1_2
        '
        Me.Label1_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1_2.BorderColor = System.Drawing.Color.Black
        Me.Label1_2.BorderWidth = 1
        Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_2.Location = New System.Drawing.Point(611, 455)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_2.Size = New System.Drawing.Size(57, 17)
        Me.Label1_2.TabIndex = 33
        Me.Label1_2.Text = "Sum:"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalU
        '
        Me.TotalU.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalU.BorderColor = System.Drawing.Color.Black
        Me.TotalU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalU.BorderWidth = 1
        Me.TotalU.Cursor = System.Windows.Forms.Cursors.Default
        Me.TotalU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalU.Location = New System.Drawing.Point(749, 455)
        Me.TotalU.Name = "TotalU"
        Me.TotalU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalU.Size = New System.Drawing.Size(80, 17)
        Me.TotalU.TabIndex = 30
        Me.TotalU.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalSaldo
        '
        Me.TotalSaldo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalSaldo.BorderColor = System.Drawing.Color.Black
        Me.TotalSaldo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalSaldo.BorderWidth = 1
        Me.TotalSaldo.Cursor = System.Windows.Forms.Cursors.Default
        Me.TotalSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalSaldo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalSaldo.Location = New System.Drawing.Point(749, 475)
        Me.TotalSaldo.Name = "TotalSaldo"
        Me.TotalSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalSaldo.Size = New System.Drawing.Size(80, 17)
        Me.TotalSaldo.TabIndex = 31
        Me.TotalSaldo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1_0
        '
        Me.Label1_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1_0.BorderColor = System.Drawing.Color.Black
        Me.Label1_0.BorderWidth = 1
        Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_0.Location = New System.Drawing.Point(667, 476)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_0.Size = New System.Drawing.Size(81, 17)
        Me.Label1_0.TabIndex = 29
        Me.Label1_0.Text = "Totalt:"
        Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UtskriftPB
        '
        Me.UtskriftPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UtskriftPB.BackColor = System.Drawing.Color.Transparent
        Me.UtskriftPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.UtskriftPB.DockingControl = Nothing
        Me.UtskriftPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UtskriftPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UtskriftPB.Image = CType(resources.GetObject("UtskriftPB.Image"), System.Drawing.Image)
        Me.UtskriftPB.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Center
        Me.UtskriftPB.Location = New System.Drawing.Point(646, 502)
        Me.UtskriftPB.Name = "UtskriftPB"
        Me.UtskriftPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UtskriftPB.Size = New System.Drawing.Size(24, 23)
        Me.UtskriftPB.TabIndex = 11
        Me.UtskriftPB.UseVisualStyleBackColor = False
        '
        'ExcelPB
        '
        Me.ExcelPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExcelPB.BackColor = System.Drawing.Color.Transparent
        Me.ExcelPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExcelPB.DockingControl = Nothing
        Me.ExcelPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExcelPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExcelPB.Image = My.Resources.Resources.Excel
        Me.ExcelPB.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Center
        Me.ExcelPB.Location = New System.Drawing.Point(617, 502)
        Me.ExcelPB.Name = "ExcelPB"
        Me.ExcelPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExcelPB.Size = New System.Drawing.Size(24, 23)
        Me.ExcelPB.TabIndex = 11
        Me.ExcelPB.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(0, 502)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(389, 23)
        Me.ProgressBar.TabIndex = 38
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.IkkeSentFKOpt)
        Me.Panel1.Controls.Add(Me.cboKlinikk)
        Me.Panel1.Controls.Add(Me.lblKlinikk)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.chkSelectTVR)
        Me.Panel1.Controls.Add(Me.chkShowZero)
        Me.Panel1.Controls.Add(Me.chkShowSSN)
        Me.Panel1.Controls.Add(Me.SSDate)
        Me.Panel1.Controls.Add(Me.FakturertOpt)
        Me.Panel1.Controls.Add(Me.UfakturertOpt)
        Me.Panel1.Controls.Add(Me.ForfaltOpt)
        Me.Panel1.Controls.Add(Me.TotaltOpt)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 110)
        Me.Panel1.TabIndex = 39
        '
        'IkkeSentFKOpt
        '
        Me.IkkeSentFKOpt.BackColor = System.Drawing.Color.Transparent
        Me.IkkeSentFKOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.IkkeSentFKOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IkkeSentFKOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IkkeSentFKOpt.Location = New System.Drawing.Point(7, 51)
        Me.IkkeSentFKOpt.Name = "IkkeSentFKOpt"
        Me.IkkeSentFKOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IkkeSentFKOpt.Size = New System.Drawing.Size(107, 18)
        Me.IkkeSentFKOpt.TabIndex = 41
        Me.IkkeSentFKOpt.TabStop = True
        Me.IkkeSentFKOpt.Text = "Ofakturerat FK"
        Me.IkkeSentFKOpt.UseVisualStyleBackColor = False
        '
        'cboKlinikk
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinikk, True)
        Me.cboKlinikk.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinikk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinikk, OPUS.UI.General.FieldType.NotEditable)
        Me.cboKlinikk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKlinikk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinikk.IntegralHeight = False
        Me.cboKlinikk.Location = New System.Drawing.Point(120, 50)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinikk, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinikk, 0)
        Me.cboKlinikk.Name = "cboKlinikk"
        Me.cboKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinikk.Size = New System.Drawing.Size(228, 21)
        Me.cboKlinikk.TabIndex = 2
        Me.cboKlinikk.Visible = False
        '
        'lblKlinikk
        '
        Me.lblKlinikk.BorderColor = System.Drawing.Color.Black
        Me.lblKlinikk.BorderWidth = 1
        Me.lblKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKlinikk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKlinikk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKlinikk.Location = New System.Drawing.Point(119, 35)
        Me.lblKlinikk.Name = "lblKlinikk"
        Me.lblKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKlinikk.Size = New System.Drawing.Size(41, 17)
        Me.lblKlinikk.TabIndex = 37
        Me.lblKlinikk.Text = "Klinikk"
        Me.lblKlinikk.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EgetOpt)
        Me.GroupBox1.Controls.Add(Me.FellesOpt)
        Me.GroupBox1.Controls.Add(Me.KlinikkOpt)
        Me.GroupBox1.Location = New System.Drawing.Point(354, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 73)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        '
        'EgetOpt
        '
        Me.EgetOpt.BackColor = System.Drawing.Color.Transparent
        Me.EgetOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.EgetOpt.Enabled = False
        Me.EgetOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EgetOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EgetOpt.Location = New System.Drawing.Point(6, 10)
        Me.EgetOpt.Name = "EgetOpt"
        Me.EgetOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EgetOpt.Size = New System.Drawing.Size(121, 18)
        Me.EgetOpt.TabIndex = 3
        Me.EgetOpt.TabStop = True
        Me.EgetOpt.Text = "Pr. behandler"
        Me.EgetOpt.UseVisualStyleBackColor = False
        '
        'FellesOpt
        '
        Me.FellesOpt.BackColor = System.Drawing.Color.Transparent
        Me.FellesOpt.Checked = True
        Me.FellesOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FellesOpt.Enabled = False
        Me.FellesOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FellesOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FellesOpt.Location = New System.Drawing.Point(6, 29)
        Me.FellesOpt.Name = "FellesOpt"
        Me.FellesOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FellesOpt.Size = New System.Drawing.Size(121, 18)
        Me.FellesOpt.TabIndex = 4
        Me.FellesOpt.TabStop = True
        Me.FellesOpt.Text = "Pr. firma"
        Me.FellesOpt.UseVisualStyleBackColor = False
        '
        'KlinikkOpt
        '
        Me.KlinikkOpt.BackColor = System.Drawing.Color.Transparent
        Me.KlinikkOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.KlinikkOpt.Enabled = False
        Me.KlinikkOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KlinikkOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KlinikkOpt.Location = New System.Drawing.Point(6, 48)
        Me.KlinikkOpt.Name = "KlinikkOpt"
        Me.KlinikkOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KlinikkOpt.Size = New System.Drawing.Size(121, 19)
        Me.KlinikkOpt.TabIndex = 5
        Me.KlinikkOpt.TabStop = True
        Me.KlinikkOpt.Text = "Tot.klinikk"
        Me.KlinikkOpt.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSum_2)
        Me.GroupBox2.Controls.Add(Me.optSum_1)
        Me.GroupBox2.Controls.Add(Me.optSum_0)
        Me.GroupBox2.Location = New System.Drawing.Point(491, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(131, 73)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        '
        'optSum_2
        '
        Me.optSum_2.BackColor = System.Drawing.Color.Transparent
        Me.optSum_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSum_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSum_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSum_2.Location = New System.Drawing.Point(5, 48)
        Me.optSum_2.Name = "optSum_2"
        Me.optSum_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSum_2.Size = New System.Drawing.Size(120, 18)
        Me.optSum_2.TabIndex = 8
        Me.optSum_2.TabStop = True
        Me.optSum_2.Text = "Negativ"
        Me.optSum_2.UseVisualStyleBackColor = False
        '
        'optSum_1
        '
        Me.optSum_1.BackColor = System.Drawing.Color.Transparent
        Me.optSum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSum_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSum_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSum_1.Location = New System.Drawing.Point(5, 29)
        Me.optSum_1.Name = "optSum_1"
        Me.optSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSum_1.Size = New System.Drawing.Size(120, 18)
        Me.optSum_1.TabIndex = 7
        Me.optSum_1.TabStop = True
        Me.optSum_1.Text = "Positiv"
        Me.optSum_1.UseVisualStyleBackColor = False
        '
        'optSum_0
        '
        Me.optSum_0.BackColor = System.Drawing.Color.Transparent
        Me.optSum_0.Checked = True
        Me.optSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSum_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSum_0.Location = New System.Drawing.Point(5, 10)
        Me.optSum_0.Name = "optSum_0"
        Me.optSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSum_0.Size = New System.Drawing.Size(120, 18)
        Me.optSum_0.TabIndex = 6
        Me.optSum_0.TabStop = True
        Me.optSum_0.Text = "Alle"
        Me.optSum_0.UseVisualStyleBackColor = False
        '
        'SSDate
        '
        Me.SSDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.SSDate.Location = New System.Drawing.Point(120, 11)
        Me.SSDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.SSDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.SSDate.Name = "SSDate"
        Me.SSDate.Size = New System.Drawing.Size(85, 20)
        Me.SSDate.TabIndex = 1
        '
        'FakturertOpt
        '
        Me.FakturertOpt.BackColor = System.Drawing.Color.Transparent
        Me.FakturertOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FakturertOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FakturertOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FakturertOpt.Location = New System.Drawing.Point(7, 70)
        Me.FakturertOpt.Name = "FakturertOpt"
        Me.FakturertOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FakturertOpt.Size = New System.Drawing.Size(124, 18)
        Me.FakturertOpt.TabIndex = 0
        Me.FakturertOpt.TabStop = True
        Me.FakturertOpt.Text = "Fakturert"
        Me.FakturertOpt.UseVisualStyleBackColor = False
        '
        'UfakturertOpt
        '
        Me.UfakturertOpt.BackColor = System.Drawing.Color.Transparent
        Me.UfakturertOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.UfakturertOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UfakturertOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UfakturertOpt.Location = New System.Drawing.Point(7, 32)
        Me.UfakturertOpt.Name = "UfakturertOpt"
        Me.UfakturertOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UfakturertOpt.Size = New System.Drawing.Size(124, 18)
        Me.UfakturertOpt.TabIndex = 0
        Me.UfakturertOpt.TabStop = True
        Me.UfakturertOpt.Text = "Ufakturert"
        Me.UfakturertOpt.UseVisualStyleBackColor = False
        '
        'ForfaltOpt
        '
        Me.ForfaltOpt.BackColor = System.Drawing.Color.Transparent
        Me.ForfaltOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForfaltOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForfaltOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ForfaltOpt.Location = New System.Drawing.Point(7, 89)
        Me.ForfaltOpt.Name = "ForfaltOpt"
        Me.ForfaltOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ForfaltOpt.Size = New System.Drawing.Size(124, 18)
        Me.ForfaltOpt.TabIndex = 0
        Me.ForfaltOpt.TabStop = True
        Me.ForfaltOpt.Text = "Forfalt"
        Me.ForfaltOpt.UseVisualStyleBackColor = False
        '
        'TotaltOpt
        '
        Me.TotaltOpt.BackColor = System.Drawing.Color.Transparent
        Me.TotaltOpt.Checked = True
        Me.TotaltOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.TotaltOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotaltOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotaltOpt.Location = New System.Drawing.Point(7, 13)
        Me.TotaltOpt.Name = "TotaltOpt"
        Me.TotaltOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotaltOpt.Size = New System.Drawing.Size(124, 18)
        Me.TotaltOpt.TabIndex = 0
        Me.TotaltOpt.TabStop = True
        Me.TotaltOpt.Text = "Totalt v/dato:"
        Me.TotaltOpt.UseVisualStyleBackColor = False
        '
        'btnExportToPDF
        '
        Me.btnExportToPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportToPDF.BackColor = System.Drawing.Color.Transparent
        Me.btnExportToPDF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExportToPDF.DockingControl = Nothing
        Me.btnExportToPDF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportToPDF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExportToPDF.Image = My.Resources.Resources.PDF
        Me.btnExportToPDF.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Center
        Me.btnExportToPDF.Location = New System.Drawing.Point(587, 502)
        Me.btnExportToPDF.Name = "btnExportToPDF"
        Me.btnExportToPDF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExportToPDF.Size = New System.Drawing.Size(24, 23)
        Me.btnExportToPDF.TabIndex = 11
        Me.btnExportToPDF.UseVisualStyleBackColor = False
        '
        'SaveFileDialogPDF
        '
        Me.SaveFileDialogPDF.Filter = "PDF Files(*.pdf)|*.pdf|All files(*.*)|*.*"
        '
        'Utestående
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.LukkPB
        Me.ClientSize = New System.Drawing.Size(840, 534)
        Me.Controls.Add(Me.btnExportToPDF)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.UtskriftPB)
        Me.Controls.Add(Me.ExcelPB)
        Me.Controls.Add(Me.VelgPB)
        Me.Controls.Add(Me.LukkPB)
        Me.Controls.Add(Me.Label1_1)
        Me.Controls.Add(Me.TotalTVR)
        Me.Controls.Add(Me.TotalL)
        Me.Controls.Add(Me.Label1_2)
        Me.Controls.Add(Me.TotalU)
        Me.Controls.Add(Me.TotalSaldo)
        Me.Controls.Add(Me.Label1_0)
        Me.Controls.Add(Me.SS)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Utestående"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Oversikt utestående"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
