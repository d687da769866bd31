<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CfgSkolekrets
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CfgSkolekrets))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cboKommune = New System.Windows.Forms.ComboBox
		Me.fraKrets = New System.Windows.Forms.GroupBox
		Me.LagrePB = New System.Windows.Forms.Button
		Me.NrT = New System.Windows.Forms.TextBox
		Me.NavnT = New System.Windows.Forms.TextBox
		Me.NyPB = New System.Windows.Forms.Button
		Me.AvbrytPB = New System.Windows.Forms.Button
		Me.dgvOppsett = New OPUS.UI.General.OpusDataGridView
		Me.SlettPB = New System.Windows.Forms.Button
		Me.lblKretsnavn = New System.Windows.Forms.Label
		Me.lblKretsnr = New System.Windows.Forms.Label
		Me.lblKommune = New System.Windows.Forms.Label
		Me.cboFilter = New System.Windows.Forms.ComboBox
		Me.lblFilter = New System.Windows.Forms.Label
		Me.OppsettLst = New System.Windows.Forms.ListBox
		Me.fraKommune = New System.Windows.Forms.GroupBox
		Me.cmdNyKommune = New System.Windows.Forms.Button
		Me.KommuneLst = New System.Windows.Forms.ListBox
		Me.LukkPB = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraKrets.SuspendLayout()
		CType(Me.dgvOppsett, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraKommune.SuspendLayout()
		Me.SuspendLayout()
		Me.ErrorProvider.SetAllowEmpty(Me.cboKommune, True)
		Me.cboKommune.BackColor = System.Drawing.SystemColors.Window
		Me.cboKommune.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me.cboKommune, OPUS.UI.General.FieldType.NotSet)
		Me.cboKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboKommune.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKommune.ItemHeight = 14
		Me.cboKommune.Location = New System.Drawing.Point(216, 65)
		Me.ErrorProvider.SetMaxSize(Me.cboKommune, 0)
		Me.ErrorProvider.SetMinSize(Me.cboKommune, 0)
		Me.cboKommune.Name = "cboKommune"
		Me.cboKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKommune.Size = New System.Drawing.Size(146, 22)
		Me.cboKommune.TabIndex = 2
		Me.fraKrets.BackColor = System.Drawing.Color.Transparent
		Me.fraKrets.Controls.Add(Me.LagrePB)
		Me.fraKrets.Controls.Add(Me.NrT)
		Me.fraKrets.Controls.Add(Me.NavnT)
		Me.fraKrets.Controls.Add(Me.NyPB)
		Me.fraKrets.Controls.Add(Me.AvbrytPB)
		Me.fraKrets.Controls.Add(Me.dgvOppsett)
		Me.fraKrets.Controls.Add(Me.SlettPB)
		Me.fraKrets.Controls.Add(Me.lblKretsnavn)
		Me.fraKrets.Controls.Add(Me.lblKretsnr)
		Me.fraKrets.Controls.Add(Me.lblKommune)
		Me.fraKrets.Controls.Add(Me.cboFilter)
		Me.fraKrets.Controls.Add(Me.lblFilter)
		Me.fraKrets.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraKrets.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraKrets.Location = New System.Drawing.Point(208, 8)
		Me.fraKrets.Name = "fraKrets"
		Me.fraKrets.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraKrets.Size = New System.Drawing.Size(465, 321)
		Me.fraKrets.TabIndex = 13
		Me.fraKrets.TabStop = False
		Me.fraKrets.Text = "Kretser"
		Me.LagrePB.BackColor = System.Drawing.Color.Transparent
		Me.LagrePB.Cursor = System.Windows.Forms.Cursors.Default
		Me.LagrePB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LagrePB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LagrePB.Location = New System.Drawing.Point(302, 286)
		Me.LagrePB.Name = "LagrePB"
		Me.LagrePB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LagrePB.Size = New System.Drawing.Size(75, 23)
		Me.LagrePB.TabIndex = 8
		Me.LagrePB.Text = "&Lagre"
		Me.LagrePB.UseVisualStyleBackColor = False
		Me.NrT.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.NrT, True)
		Me.NrT.BackColor = System.Drawing.SystemColors.Window
		Me.NrT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.NrT, OPUS.UI.General.FieldType.NotSet)
		Me.NrT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NrT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NrT.Location = New System.Drawing.Point(160, 57)
		Me.NrT.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.NrT, 0)
		Me.ErrorProvider.SetMinSize(Me.NrT, 0)
		Me.NrT.Name = "NrT"
		Me.NrT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NrT.Size = New System.Drawing.Size(49, 20)
		Me.NrT.TabIndex = 3
		Me.NavnT.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.NavnT, True)
		Me.NavnT.BackColor = System.Drawing.SystemColors.Window
		Me.NavnT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.NavnT, OPUS.UI.General.FieldType.NotSet)
		Me.NavnT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NavnT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NavnT.Location = New System.Drawing.Point(208, 57)
		Me.NavnT.MaxLength = 40
		Me.ErrorProvider.SetMaxSize(Me.NavnT, 0)
		Me.ErrorProvider.SetMinSize(Me.NavnT, 0)
		Me.NavnT.Name = "NavnT"
		Me.NavnT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NavnT.Size = New System.Drawing.Size(249, 20)
		Me.NavnT.TabIndex = 4
		Me.NyPB.BackColor = System.Drawing.Color.Transparent
		Me.NyPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.NyPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NyPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.NyPB.Location = New System.Drawing.Point(86, 286)
		Me.NyPB.Name = "NyPB"
		Me.NyPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NyPB.Size = New System.Drawing.Size(75, 23)
		Me.NyPB.TabIndex = 6
		Me.NyPB.Text = "&Legg til"
		Me.NyPB.UseVisualStyleBackColor = False
		Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
		Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AvbrytPB.Location = New System.Drawing.Point(382, 286)
		Me.AvbrytPB.Name = "AvbrytPB"
		Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
		Me.AvbrytPB.TabIndex = 9
		Me.AvbrytPB.Text = "&Avbryt"
		Me.AvbrytPB.UseVisualStyleBackColor = False
		Me.dgvOppsett.AllowUserToAddRows = False
		Me.dgvOppsett.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
		Me.dgvOppsett.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvOppsett.Location = New System.Drawing.Point(8, 80)
		Me.dgvOppsett.MultiSelect = False
		Me.dgvOppsett.Name = "dgvOppsett"
		Me.dgvOppsett.ReadOnly = True
		Me.dgvOppsett.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dgvOppsett.Size = New System.Drawing.Size(449, 205)
		Me.dgvOppsett.TabIndex = 5
		Me.SlettPB.BackColor = System.Drawing.Color.Transparent
		Me.SlettPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.SlettPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SlettPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SlettPB.Location = New System.Drawing.Point(221, 286)
		Me.SlettPB.Name = "SlettPB"
		Me.SlettPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SlettPB.Size = New System.Drawing.Size(75, 23)
		Me.SlettPB.TabIndex = 7
		Me.SlettPB.Text = "&Slett"
		Me.SlettPB.UseVisualStyleBackColor = False
		Me.lblKretsnavn.BackColor = System.Drawing.Color.Transparent
		Me.lblKretsnavn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKretsnavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKretsnavn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKretsnavn.Location = New System.Drawing.Point(208, 40)
		Me.lblKretsnavn.Name = "lblKretsnavn"
		Me.lblKretsnavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKretsnavn.Size = New System.Drawing.Size(201, 17)
		Me.lblKretsnavn.TabIndex = 16
		Me.lblKretsnavn.Text = "Kretsnavn"
		Me.lblKretsnr.BackColor = System.Drawing.Color.Transparent
		Me.lblKretsnr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKretsnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKretsnr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKretsnr.Location = New System.Drawing.Point(160, 40)
		Me.lblKretsnr.Name = "lblKretsnr"
		Me.lblKretsnr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKretsnr.Size = New System.Drawing.Size(49, 17)
		Me.lblKretsnr.TabIndex = 15
		Me.lblKretsnr.Text = "Kretsnr"
		Me.lblKommune.BackColor = System.Drawing.Color.Transparent
		Me.lblKommune.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKommune.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKommune.Location = New System.Drawing.Point(8, 40)
		Me.lblKommune.Name = "lblKommune"
		Me.lblKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKommune.Size = New System.Drawing.Size(133, 17)
		Me.lblKommune.TabIndex = 14
		Me.lblKommune.Text = "Kommune"
		Me.ErrorProvider.SetAllowEmpty(Me.cboFilter, True)
		Me.cboFilter.BackColor = System.Drawing.SystemColors.Window
		Me.cboFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me.cboFilter, OPUS.UI.General.FieldType.NotSet)
		Me.cboFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboFilter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboFilter.Location = New System.Drawing.Point(310, 10)
		Me.ErrorProvider.SetMaxSize(Me.cboFilter, 0)
		Me.ErrorProvider.SetMinSize(Me.cboFilter, 0)
		Me.cboFilter.Name = "cboFilter"
		Me.cboFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboFilter.Size = New System.Drawing.Size(146, 22)
		Me.cboFilter.TabIndex = 17
		Me.lblFilter.BackColor = System.Drawing.Color.Transparent
		Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilter.Location = New System.Drawing.Point(255, 13)
		Me.lblFilter.Name = "lblFilter"
		Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilter.Size = New System.Drawing.Size(57, 17)
		Me.lblFilter.TabIndex = 14
		Me.lblFilter.Text = "Kommune"
		Me.OppsettLst.BackColor = System.Drawing.SystemColors.Window
		Me.OppsettLst.Cursor = System.Windows.Forms.Cursors.Default
		Me.OppsettLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OppsettLst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OppsettLst.ItemHeight = 14
		Me.OppsettLst.Location = New System.Drawing.Point(8, 60)
		Me.OppsettLst.Name = "OppsettLst"
		Me.OppsettLst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OppsettLst.Size = New System.Drawing.Size(449, 214)
		Me.OppsettLst.TabIndex = 5
		Me.fraKommune.BackColor = System.Drawing.Color.Transparent
		Me.fraKommune.Controls.Add(Me.cmdNyKommune)
		Me.fraKommune.Controls.Add(Me.KommuneLst)
		Me.fraKommune.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraKommune.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraKommune.Location = New System.Drawing.Point(8, 8)
		Me.fraKommune.Name = "fraKommune"
		Me.fraKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraKommune.Size = New System.Drawing.Size(193, 321)
		Me.fraKommune.TabIndex = 12
		Me.fraKommune.TabStop = False
		Me.fraKommune.Text = "Kommuner"
		Me.cmdNyKommune.BackColor = System.Drawing.Color.Transparent
		Me.cmdNyKommune.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNyKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNyKommune.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNyKommune.Location = New System.Drawing.Point(110, 286)
		Me.cmdNyKommune.Name = "cmdNyKommune"
		Me.cmdNyKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNyKommune.Size = New System.Drawing.Size(75, 23)
		Me.cmdNyKommune.TabIndex = 1
		Me.cmdNyKommune.Text = "&Legg til"
		Me.cmdNyKommune.UseVisualStyleBackColor = False
		Me.KommuneLst.BackColor = System.Drawing.SystemColors.Window
		Me.KommuneLst.Cursor = System.Windows.Forms.Cursors.Default
		Me.KommuneLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KommuneLst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KommuneLst.ItemHeight = 14
		Me.KommuneLst.Location = New System.Drawing.Point(8, 34)
		Me.KommuneLst.Name = "KommuneLst"
		Me.KommuneLst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KommuneLst.Size = New System.Drawing.Size(177, 242)
		Me.KommuneLst.TabIndex = 0
		Me.LukkPB.BackColor = System.Drawing.Color.Transparent
		Me.LukkPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.LukkPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.LukkPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LukkPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LukkPB.Location = New System.Drawing.Point(590, 366)
		Me.LukkPB.Name = "LukkPB"
		Me.LukkPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LukkPB.Size = New System.Drawing.Size(75, 23)
		Me.LukkPB.TabIndex = 10
		Me.LukkPB.Text = "&Lukk"
		Me.LukkPB.UseVisualStyleBackColor = False
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(220, 348)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(365, 35)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "Merk: Nummerering (1, 2, 3, .. osv) må være gjort i hht. folkeregisterets inndeli" & _
			"ng for at import av pasientdata fra folkeregisteret skal fungere."
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.LukkPB
		Me.ClientSize = New System.Drawing.Size(681, 401)
		Me.Controls.Add(Me.cboKommune)
		Me.Controls.Add(Me.fraKrets)
		Me.Controls.Add(Me.fraKommune)
		Me.Controls.Add(Me.LukkPB)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(145, 46)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CfgSkolekrets"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Definer skolekretser"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraKrets.ResumeLayout(False)
		Me.fraKrets.PerformLayout()
		CType(Me.dgvOppsett, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraKommune.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cboKommune As System.Windows.Forms.ComboBox
	Public WithEvents LagrePB As System.Windows.Forms.Button
	Public WithEvents NrT As System.Windows.Forms.TextBox
	Public WithEvents NavnT As System.Windows.Forms.TextBox
	Public WithEvents NyPB As System.Windows.Forms.Button
	Public WithEvents AvbrytPB As System.Windows.Forms.Button
	Public WithEvents OppsettLst As System.Windows.Forms.ListBox
	Public WithEvents dgvOppsett As OPUS.UI.General.OpusDataGridView
	Public WithEvents SlettPB As System.Windows.Forms.Button
	Public WithEvents lblKretsnavn As System.Windows.Forms.Label
	Public WithEvents lblKretsnr As System.Windows.Forms.Label
	Public WithEvents lblKommune As System.Windows.Forms.Label
	Public WithEvents fraKrets As System.Windows.Forms.GroupBox
	Public WithEvents cmdNyKommune As System.Windows.Forms.Button
	Public WithEvents KommuneLst As System.Windows.Forms.ListBox
	Public WithEvents fraKommune As System.Windows.Forms.GroupBox
	Public WithEvents LukkPB As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cboFilter As System.Windows.Forms.ComboBox
	Public WithEvents lblFilter As System.Windows.Forms.Label
#End Region 
End Class
