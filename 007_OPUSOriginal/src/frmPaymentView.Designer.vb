Partial Class frmPaymentView
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	 Protected Overloads Overrides Sub Dispose(ByVal Disposing as Boolean) 
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdSelect As OPUS.UI.General.OpusButton
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
	Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
	Friend WithEvents Panel1 As OPUS.UI.General.OpusPanel
	Friend WithEvents GroupBox1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents KlinikkOpt As OPUS.UI.General.OpusRadioButton
	Public WithEvents FellesOpt As OPUS.UI.General.OpusRadioButton
	Public WithEvents EgetOpt As OPUS.UI.General.OpusRadioButton
	Public WithEvents chkEjRefDato As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkVisDag As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkVisNavn As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkTOM As OPUS.UI.General.OpusCheckBox
	Public WithEvents cboDato1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents cboDato0 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents lbl1 As OPUS.UI.General.OpusLabel
	Public WithEvents cmdSettings As OPUS.UI.General.OpusButton
	Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentView))
        Me.cmdSelect = New OPUS.UI.General.OpusButton()
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdExcel = New OPUS.UI.General.OpusButton()
        Me.cmdPrint = New OPUS.UI.General.OpusButton()
        Me.cmdSettings = New OPUS.UI.General.OpusButton()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Panel1 = New OPUS.UI.General.OpusPanel()
        Me.GroupBox1 = New OPUS.UI.General.OpusGroupBox()
        Me.KlinikkOpt = New OPUS.UI.General.OpusRadioButton()
        Me.FellesOpt = New OPUS.UI.General.OpusRadioButton()
        Me.EgetOpt = New OPUS.UI.General.OpusRadioButton()
        Me.chkEjRefDato = New OPUS.UI.General.OpusCheckBox()
        Me.chkVisDag = New OPUS.UI.General.OpusCheckBox()
        Me.chkVisNavn = New OPUS.UI.General.OpusCheckBox()
        Me.chkTOM = New OPUS.UI.General.OpusCheckBox()
        Me.cboDato1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.cboDato0 = New OPUS.UI.General.OpusDateTimePicker()
        Me.lbl1 = New OPUS.UI.General.OpusLabel()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelect.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdSelect, CType(0, Long))
        Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.HasAccess = True
        Me.cmdSelect.Location = New System.Drawing.Point(676, 502)
        Me.cmdSelect.Name = "cmdSelect"
        Me.PermissionProvider.SetPermission(Me.cmdSelect, CType(0, Long))
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelect.TabIndex = 12
        Me.cmdSelect.Text = "Velg"
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdClose, CType(0, Long))
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.HasAccess = True
        Me.cmdClose.Location = New System.Drawing.Point(757, 502)
        Me.cmdClose.Name = "cmdClose"
        Me.PermissionProvider.SetPermission(Me.cmdClose, CType(0, Long))
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 13
        Me.cmdClose.Text = "&Lukk"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExcel.BackColor = System.Drawing.Color.Transparent
        Me.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdExcel, CType(0, Long))
        Me.cmdExcel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcel.HasAccess = True
        Me.cmdExcel.Image = CType(resources.GetObject("cmdExcel.Image"), System.Drawing.Image)
        Me.cmdExcel.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageBeforeText
        Me.cmdExcel.Location = New System.Drawing.Point(616, 502)
        Me.cmdExcel.Name = "cmdExcel"
        Me.PermissionProvider.SetPermission(Me.cmdExcel, CType(0, Long))
        Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcel.Size = New System.Drawing.Size(24, 23)
        Me.cmdExcel.TabIndex = 10
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdPrint, CType(0, Long))
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.HasAccess = True
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageBeforeText
        Me.cmdPrint.Location = New System.Drawing.Point(646, 502)
        Me.cmdPrint.Name = "cmdPrint"
        Me.PermissionProvider.SetPermission(Me.cmdPrint, CType(0, Long))
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(24, 23)
        Me.cmdPrint.TabIndex = 11
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(50, 502)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(238, 21)
        Me.ProgressBar.TabIndex = 25
        Me.ProgressBar.Visible = False
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(0, 104)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(840, 384)
        Me.TDBGrid.TabIndex = 9
        Me.TDBGrid.Text = "C1TrueDBGrid1"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.chkEjRefDato)
        Me.Panel1.Controls.Add(Me.chkVisDag)
        Me.Panel1.Controls.Add(Me.chkVisNavn)
        Me.Panel1.Controls.Add(Me.chkTOM)
        Me.Panel1.Controls.Add(Me.cboDato1)
        Me.Panel1.Controls.Add(Me.cboDato0)
        Me.Panel1.Controls.Add(Me.lbl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 104)
        Me.Panel1.TabIndex = 26
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.KlinikkOpt)
        Me.GroupBox1.Controls.Add(Me.FellesOpt)
        Me.GroupBox1.Controls.Add(Me.EgetOpt)
        Me.GroupBox1.Location = New System.Drawing.Point(343, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 81)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'KlinikkOpt
        '
        Me.KlinikkOpt.BackColor = System.Drawing.Color.Transparent
        Me.KlinikkOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.KlinikkOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KlinikkOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KlinikkOpt.Location = New System.Drawing.Point(6, 56)
        Me.KlinikkOpt.Name = "KlinikkOpt"
        Me.KlinikkOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KlinikkOpt.Size = New System.Drawing.Size(121, 16)
        Me.KlinikkOpt.TabIndex = 5
        Me.KlinikkOpt.Text = "Tot.klinikk"
        Me.KlinikkOpt.UseVisualStyleBackColor = False
        '
        'FellesOpt
        '
        Me.FellesOpt.BackColor = System.Drawing.Color.Transparent
        Me.FellesOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FellesOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FellesOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FellesOpt.Location = New System.Drawing.Point(6, 34)
        Me.FellesOpt.Name = "FellesOpt"
        Me.FellesOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FellesOpt.Size = New System.Drawing.Size(121, 16)
        Me.FellesOpt.TabIndex = 4
        Me.FellesOpt.Text = "Pr. firma"
        Me.FellesOpt.UseVisualStyleBackColor = False
        '
        'EgetOpt
        '
        Me.EgetOpt.BackColor = System.Drawing.Color.Transparent
        Me.EgetOpt.Checked = True
        Me.EgetOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.EgetOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EgetOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EgetOpt.Location = New System.Drawing.Point(6, 12)
        Me.EgetOpt.Name = "EgetOpt"
        Me.EgetOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EgetOpt.Size = New System.Drawing.Size(121, 16)
        Me.EgetOpt.TabIndex = 3
        Me.EgetOpt.TabStop = True
        Me.EgetOpt.Text = "Pr. behandler"
        Me.EgetOpt.UseVisualStyleBackColor = False
        '
        'chkEjRefDato
        '
        Me.chkEjRefDato.Checked = True
        Me.chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEjRefDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEjRefDato.DockingControl = Nothing
        Me.chkEjRefDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEjRefDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEjRefDato.Location = New System.Drawing.Point(504, 14)
        Me.chkEjRefDato.Name = "chkEjRefDato"
        Me.chkEjRefDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEjRefDato.Size = New System.Drawing.Size(190, 18)
        Me.chkEjRefDato.TabIndex = 6
        Me.chkEjRefDato.Text = "Vis innbet. på føringsdato"
        Me.chkEjRefDato.UseVisualStyleBackColor = False
        '
        'chkVisDag
        '
        Me.chkVisDag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisDag.DockingControl = Nothing
        Me.chkVisDag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVisDag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisDag.Location = New System.Drawing.Point(504, 58)
        Me.chkVisDag.Name = "chkVisDag"
        Me.chkVisDag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisDag.Size = New System.Drawing.Size(190, 18)
        Me.chkVisDag.TabIndex = 8
        Me.chkVisDag.Text = "Vis dag-summer"
        Me.chkVisDag.UseVisualStyleBackColor = False
        '
        'chkVisNavn
        '
        Me.chkVisNavn.Checked = True
        Me.chkVisNavn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVisNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisNavn.DockingControl = Nothing
        Me.chkVisNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVisNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisNavn.Location = New System.Drawing.Point(504, 36)
        Me.chkVisNavn.Name = "chkVisNavn"
        Me.chkVisNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisNavn.Size = New System.Drawing.Size(190, 18)
        Me.chkVisNavn.TabIndex = 7
        Me.chkVisNavn.Text = "Vis navn"
        Me.chkVisNavn.UseVisualStyleBackColor = False
        '
        'chkTOM
        '
        Me.chkTOM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTOM.DockingControl = Nothing
        Me.chkTOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTOM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTOM.Location = New System.Drawing.Point(191, 15)
        Me.chkTOM.Name = "chkTOM"
        Me.chkTOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTOM.Size = New System.Drawing.Size(51, 17)
        Me.chkTOM.TabIndex = 1
        Me.chkTOM.Text = "t.o.m.:"
        Me.chkTOM.UseVisualStyleBackColor = False
        '
        'cboDato1
        '
        Me.cboDato1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato1.Location = New System.Drawing.Point(248, 12)
        Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato1.Name = "cboDato1"
        Me.cboDato1.Size = New System.Drawing.Size(85, 20)
        Me.cboDato1.TabIndex = 2
        '
        'cboDato0
        '
        Me.cboDato0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato0.Location = New System.Drawing.Point(100, 12)
        Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato0.Name = "cboDato0"
        Me.cboDato0.Size = New System.Drawing.Size(85, 20)
        Me.cboDato0.TabIndex = 0
        '
        'lbl1
        '
        Me.lbl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl1.AutoSize = True
        Me.lbl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl1.Location = New System.Drawing.Point(66, 15)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl1.Size = New System.Drawing.Size(32, 14)
        Me.lbl1.TabIndex = 38
        Me.lbl1.Text = "Dato:"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSettings
        '
        Me.cmdSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSettings.BackColor = System.Drawing.Color.Transparent
        Me.cmdSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSettings.DockingControl = Nothing
        Me.cmdSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSettings.Image = Global.OPUS.Original.My.Resources.Resources.Settings
        Me.cmdSettings.Location = New System.Drawing.Point(8, 502)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSettings.Size = New System.Drawing.Size(23, 23)
        Me.cmdSettings.TabIndex = 27
        Me.cmdSettings.UseVisualStyleBackColor = False
        '
        'frmPaymentView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(840, 534)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdExcel)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSettings)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.TDBGrid)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmPaymentView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Payment report"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
