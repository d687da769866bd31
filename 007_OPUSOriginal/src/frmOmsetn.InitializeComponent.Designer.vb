Partial Class frmOmsetn
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOmsetn))
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.btnAgresso = New OPUS.UI.General.OpusButton
        Me.cmdEvlevan = New OPUS.UI.General.OpusButton
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.cmdHistorik = New OPUS.UI.General.OpusButton
        Me.LukkPB = New OPUS.UI.General.OpusButton
        Me.OverførPB = New OPUS.UI.General.OpusButton
        Me.VelgPB = New OPUS.UI.General.OpusButton
        Me.cmdSettings = New OPUS.UI.General.OpusButton
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.menuPrintType = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuHorizontal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuLandscape = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdExcel = New OPUS.UI.General.OpusButton
        Me.TotInnL = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.cboKlinikk = New OPUS.UI.General.OpusComboBox
        Me.lblKlinikk = New OPUS.UI.General.OpusLabel
        Me.chkEjRefDato = New OPUS.UI.General.OpusCheckBox
        Me.chkTOM = New OPUS.UI.General.OpusCheckBox
        Me.chkVisDag = New OPUS.UI.General.OpusCheckBox
        Me.chkVisNavn = New OPUS.UI.General.OpusCheckBox
        Me.KlinikkOpt = New OPUS.UI.General.OpusRadioButton
        Me.FellesOpt = New OPUS.UI.General.OpusRadioButton
        Me.EgetOpt = New OPUS.UI.General.OpusRadioButton
        Me.cboDato_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.cboDato_0 = New OPUS.UI.General.OpusDateTimePicker
        Me._lbl_1 = New OPUS.UI.General.OpusLabel
        Me.SS = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
        Me.menuPrintType.SuspendLayout()
        CType(Me.SS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.SystemColors.Control
        Me.BottomPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BottomPanel.Controls.Add(Me.btnAgresso)
        Me.BottomPanel.Controls.Add(Me.cmdEvlevan)
        Me.BottomPanel.Controls.Add(Me.ProgressBar)
        Me.BottomPanel.Controls.Add(Me.cmdHistorik)
        Me.BottomPanel.Controls.Add(Me.LukkPB)
        Me.BottomPanel.Controls.Add(Me.OverførPB)
        Me.BottomPanel.Controls.Add(Me.VelgPB)
        Me.BottomPanel.Controls.Add(Me.cmdSettings)
        Me.BottomPanel.Controls.Add(Me.cmdPrint)
        Me.BottomPanel.Controls.Add(Me.cmdExcel)
        Me.BottomPanel.Controls.Add(Me.TotInnL)
        Me.BottomPanel.Controls.Add(Me.Label1)
        Me.BottomPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BottomPanel.Location = New System.Drawing.Point(0, 255)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BottomPanel.Size = New System.Drawing.Size(797, 46)
        Me.BottomPanel.TabIndex = 12
        Me.BottomPanel.TabStop = True
        '
        'btnAgresso
        '
        Me.btnAgresso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgresso.BackColor = System.Drawing.SystemColors.Control
        Me.btnAgresso.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAgresso.DockingControl = Nothing
        Me.btnAgresso.Enabled = True
        Me.btnAgresso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgresso.Location = New System.Drawing.Point(415, 18)
        Me.btnAgresso.Name = "btnAgresso"
        Me.btnAgresso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAgresso.Size = New System.Drawing.Size(63, 23)
        Me.btnAgresso.TabIndex = 26
        Me.btnAgresso.Text = "Agresso"
        Me.btnAgresso.UseVisualStyleBackColor = False
        Me.btnAgresso.Visible = False
        '
        'cmdEvlevan
        '
        Me.cmdEvlevan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEvlevan.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEvlevan.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEvlevan.DockingControl = Nothing
        Me.cmdEvlevan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEvlevan.Location = New System.Drawing.Point(587, 18)
        Me.cmdEvlevan.Name = "cmdEvlevan"
        Me.cmdEvlevan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEvlevan.Size = New System.Drawing.Size(63, 23)
        Me.cmdEvlevan.TabIndex = 22
        Me.cmdEvlevan.Text = "Kassadag."
        Me.cmdEvlevan.UseVisualStyleBackColor = False
        Me.cmdEvlevan.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(39, 18)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(248, 23)
        Me.ProgressBar.TabIndex = 21
        Me.ProgressBar.Visible = False
        '
        'cmdHistorik
        '
        Me.cmdHistorik.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHistorik.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHistorik.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHistorik.DockingControl = Nothing
        Me.cmdHistorik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHistorik.Location = New System.Drawing.Point(346, 18)
        Me.cmdHistorik.Name = "cmdHistorik"
        Me.cmdHistorik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHistorik.Size = New System.Drawing.Size(63, 23)
        Me.cmdHistorik.TabIndex = 10
        Me.cmdHistorik.Text = "Historik"
        Me.cmdHistorik.UseVisualStyleBackColor = False
        Me.cmdHistorik.Visible = False
        '
        'LukkPB
        '
        Me.LukkPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LukkPB.BackColor = System.Drawing.SystemColors.Control
        Me.LukkPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.LukkPB.DockingControl = Nothing
        Me.LukkPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LukkPB.Location = New System.Drawing.Point(719, 18)
        Me.LukkPB.Name = "LukkPB"
        Me.LukkPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LukkPB.Size = New System.Drawing.Size(63, 23)
        Me.LukkPB.TabIndex = 11
        Me.LukkPB.Text = "&Lukk"
        Me.LukkPB.UseVisualStyleBackColor = False
        '
        'OverførPB
        '
        Me.OverførPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OverførPB.BackColor = System.Drawing.SystemColors.Control
        Me.OverførPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OverførPB.DockingControl = Nothing
        Me.OverførPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OverførPB.Location = New System.Drawing.Point(484, 18)
        Me.OverførPB.Name = "OverførPB"
        Me.OverførPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OverførPB.Size = New System.Drawing.Size(100, 23)
        Me.OverførPB.TabIndex = 9
        Me.OverførPB.Text = "&Overfør"
        Me.OverførPB.UseVisualStyleBackColor = False
        '
        'VelgPB
        '
        Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VelgPB.BackColor = System.Drawing.SystemColors.Control
        Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelgPB.DockingControl = Nothing
        Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelgPB.Location = New System.Drawing.Point(652, 18)
        Me.VelgPB.Name = "VelgPB"
        Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelgPB.Size = New System.Drawing.Size(65, 23)
        Me.VelgPB.TabIndex = 8
        Me.VelgPB.Text = "Velg på ny"
        Me.VelgPB.UseVisualStyleBackColor = False
        '
        'cmdSettings
        '
        Me.cmdSettings.BackColor = System.Drawing.Color.Transparent
        Me.cmdSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSettings.DockingControl = Nothing
        Me.cmdSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSettings.Image = My.Resources.Resources.Settings
        Me.cmdSettings.Location = New System.Drawing.Point(3, 18)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSettings.Size = New System.Drawing.Size(23, 23)
        Me.cmdSettings.TabIndex = 23
        Me.cmdSettings.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.ContextMenuStrip = Me.menuPrintType
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = My.Resources.Resources.Print
        Me.cmdPrint.Location = New System.Drawing.Point(317, 18)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(23, 23)
        Me.cmdPrint.TabIndex = 24
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'menuPrintType
        '
        Me.menuPrintType.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuHorizontal, Me.ToolStripMenuLandscape})
        Me.menuPrintType.Name = "menuPrintType"
        Me.menuPrintType.Size = New System.Drawing.Size(131, 48)
        '
        'ToolStripMenuHorizontal
        '
        Me.ToolStripMenuHorizontal.Name = "ToolStripMenuHorizontal"
        Me.ToolStripMenuHorizontal.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuHorizontal.Text = "Horizontal"
        '
        'ToolStripMenuLandscape
        '
        Me.ToolStripMenuLandscape.Name = "ToolStripMenuLandscape"
        Me.ToolStripMenuLandscape.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuLandscape.Text = "Landscape"
        '
        'cmdExcel
        '
        Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExcel.BackColor = System.Drawing.Color.Transparent
        Me.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcel.DockingControl = Nothing
        Me.cmdExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcel.Image = My.Resources.Resources.Excel
        Me.cmdExcel.Location = New System.Drawing.Point(288, 18)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcel.Size = New System.Drawing.Size(23, 23)
        Me.cmdExcel.TabIndex = 25
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'TotInnL
        '
        Me.TotInnL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotInnL.BorderColor = System.Drawing.Color.Black
        Me.TotInnL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotInnL.BorderWidth = 1
        Me.TotInnL.Cursor = System.Windows.Forms.Cursors.Default
        Me.TotInnL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotInnL.Location = New System.Drawing.Point(697, 0)
        Me.TotInnL.Name = "TotInnL"
        Me.TotInnL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotInnL.Size = New System.Drawing.Size(83, 17)
        Me.TotInnL.TabIndex = 14
        Me.TotInnL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(556, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(138, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Tot.innb:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboKlinikk
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinikk, True)
        Me.cboKlinikk.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinikk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinikk, OPUS.UI.General.FieldType.ComboBox)
        Me.cboKlinikk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinikk.IntegralHeight = False
        Me.cboKlinikk.Location = New System.Drawing.Point(82, 39)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinikk, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinikk, 0)
        Me.cboKlinikk.Name = "cboKlinikk"
        Me.cboKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinikk.Size = New System.Drawing.Size(273, 21)
        Me.cboKlinikk.TabIndex = 17
        Me.cboKlinikk.Visible = False
        '
        'lblKlinikk
        '
        Me.lblKlinikk.BorderColor = System.Drawing.Color.Black
        Me.lblKlinikk.BorderWidth = 1
        Me.lblKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKlinikk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKlinikk.Location = New System.Drawing.Point(12, 43)
        Me.lblKlinikk.Name = "lblKlinikk"
        Me.lblKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKlinikk.Size = New System.Drawing.Size(79, 17)
        Me.lblKlinikk.TabIndex = 18
        Me.lblKlinikk.Text = "Klinikk/Beh."
        Me.lblKlinikk.Visible = False
        '
        'chkEjRefDato
        '
        Me.chkEjRefDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEjRefDato.DockingControl = Nothing
        Me.chkEjRefDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEjRefDato.Location = New System.Drawing.Point(492, 7)
        Me.chkEjRefDato.Name = "chkEjRefDato"
        Me.chkEjRefDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEjRefDato.Size = New System.Drawing.Size(180, 18)
        Me.chkEjRefDato.TabIndex = 20
        Me.chkEjRefDato.Text = "Vis innbet. på føringsdato"
        '
        'chkTOM
        '
        Me.chkTOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTOM.DockingControl = Nothing
        Me.chkTOM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTOM.Location = New System.Drawing.Point(185, 7)
        Me.chkTOM.Name = "chkTOM"
        Me.chkTOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTOM.Size = New System.Drawing.Size(68, 20)
        Me.chkTOM.TabIndex = 1
        Me.chkTOM.Text = "t.o.m.:"
        '
        'chkVisDag
        '
        Me.chkVisDag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisDag.DockingControl = Nothing
        Me.chkVisDag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisDag.Location = New System.Drawing.Point(492, 44)
        Me.chkVisDag.Name = "chkVisDag"
        Me.chkVisDag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisDag.Size = New System.Drawing.Size(180, 18)
        Me.chkVisDag.TabIndex = 7
        Me.chkVisDag.Text = "Vis dag-summer"
        '
        'chkVisNavn
        '
        Me.chkVisNavn.Checked = True
        Me.chkVisNavn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVisNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisNavn.DockingControl = Nothing
        Me.chkVisNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisNavn.Location = New System.Drawing.Point(492, 26)
        Me.chkVisNavn.Name = "chkVisNavn"
        Me.chkVisNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisNavn.Size = New System.Drawing.Size(180, 18)
        Me.chkVisNavn.TabIndex = 6
        Me.chkVisNavn.Text = "Vis navn"
        '
        'KlinikkOpt
        '
        Me.KlinikkOpt.BackColor = System.Drawing.SystemColors.Control
        Me.KlinikkOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.KlinikkOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KlinikkOpt.Location = New System.Drawing.Point(369, 42)
        Me.KlinikkOpt.Name = "KlinikkOpt"
        Me.KlinikkOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KlinikkOpt.Size = New System.Drawing.Size(117, 20)
        Me.KlinikkOpt.TabIndex = 5
        Me.KlinikkOpt.TabStop = True
        Me.KlinikkOpt.Text = "Per Enterprise"
        Me.KlinikkOpt.UseVisualStyleBackColor = False
        '
        'FellesOpt
        '
        Me.FellesOpt.BackColor = System.Drawing.SystemColors.Control
        Me.FellesOpt.Checked = True
        Me.FellesOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FellesOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FellesOpt.Location = New System.Drawing.Point(369, 25)
        Me.FellesOpt.Name = "FellesOpt"
        Me.FellesOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FellesOpt.Size = New System.Drawing.Size(117, 20)
        Me.FellesOpt.TabIndex = 4
        Me.FellesOpt.TabStop = True
        Me.FellesOpt.Text = "Per Business"
        Me.FellesOpt.UseVisualStyleBackColor = False
        '
        'EgetOpt
        '
        Me.EgetOpt.BackColor = System.Drawing.SystemColors.Control
        Me.EgetOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.EgetOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EgetOpt.Location = New System.Drawing.Point(369, 7)
        Me.EgetOpt.Name = "EgetOpt"
        Me.EgetOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EgetOpt.Size = New System.Drawing.Size(117, 20)
        Me.EgetOpt.TabIndex = 3
        Me.EgetOpt.TabStop = True
        Me.EgetOpt.Text = "Per Employee"
        Me.EgetOpt.UseVisualStyleBackColor = False
        '
        'cboDato_1
        '
        Me.cboDato_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato_1.Location = New System.Drawing.Point(259, 7)
        Me.cboDato_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato_1.Name = "cboDato_1"
        Me.cboDato_1.Size = New System.Drawing.Size(97, 20)
        Me.cboDato_1.TabIndex = 2
        '
        'cboDato_0
        '
        Me.cboDato_0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato_0.Location = New System.Drawing.Point(82, 7)
        Me.cboDato_0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato_0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato_0.Name = "cboDato_0"
        Me.cboDato_0.Size = New System.Drawing.Size(97, 20)
        Me.cboDato_0.TabIndex = 0
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BorderColor = System.Drawing.Color.Black
        Me._lbl_1.BorderWidth = 1
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl.SetIndex(Me._lbl_1, CType(1, Short))
        Me._lbl_1.Location = New System.Drawing.Point(12, 12)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(33, 13)
        Me._lbl_1.TabIndex = 15
        Me._lbl_1.Text = "Dato:"
        Me._lbl_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SS
        '
        Me.SS.AllowUpdate = False
        Me.SS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SS.GroupByCaption = "Drag a column header here to group by that column"
        Me.SS.Images.Add(CType(resources.GetObject("SS.Images"), System.Drawing.Image))
        Me.SS.Location = New System.Drawing.Point(12, 69)
        Me.SS.Name = "SS"
        Me.SS.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.SS.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.SS.PreviewInfo.ZoomFactor = 75
        Me.SS.PrintInfo.PageSettings = CType(resources.GetObject("SS.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.SS.Size = New System.Drawing.Size(768, 182)
        Me.SS.TabIndex = 19
        Me.SS.PropBag = resources.GetString("SS.PropBag")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.KlinikkOpt)
        Me.Panel1.Controls.Add(Me._lbl_1)
        Me.Panel1.Controls.Add(Me.cboKlinikk)
        Me.Panel1.Controls.Add(Me.chkEjRefDato)
        Me.Panel1.Controls.Add(Me.chkTOM)
        Me.Panel1.Controls.Add(Me.cboDato_0)
        Me.Panel1.Controls.Add(Me.chkVisDag)
        Me.Panel1.Controls.Add(Me.lblKlinikk)
        Me.Panel1.Controls.Add(Me.cboDato_1)
        Me.Panel1.Controls.Add(Me.chkVisNavn)
        Me.Panel1.Controls.Add(Me.EgetOpt)
        Me.Panel1.Controls.Add(Me.FellesOpt)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(797, 63)
        Me.Panel1.TabIndex = 20
        '
        'frmOmsetn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(797, 301)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.SS)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 31)
        Me.Name = "frmOmsetn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Omsetningsskjema"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.menuPrintType.ResumeLayout(False)
        CType(Me.SS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
