Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBestUtskriftExport
	Inherits OPUS.UI.General.frmBase

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents txtDatum As System.Windows.Forms.TextBox
	Public WithEvents txtPeriod As System.Windows.Forms.TextBox
	Public WithEvents optAvstamning As System.Windows.Forms.RadioButton
	Public WithEvents optSammandrag As System.Windows.Forms.RadioButton
	Public WithEvents optBokspec As System.Windows.Forms.RadioButton
	Public WithEvents frLista As System.Windows.Forms.GroupBox
	Public WithEvents cmdStang As OPUS.UI.General.OpusButton
	Public WithEvents cmdSkrivut As OPUS.UI.General.OpusButton
	Public WithEvents cmdForhandsgranska As OPUS.UI.General.OpusButton
	Public WithEvents lblPeriod As System.Windows.Forms.Label
	Public WithEvents lblRubrik As System.Windows.Forms.Label
	Public WithEvents lblDatumtom As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtDatum = New System.Windows.Forms.TextBox
		Me.txtPeriod = New System.Windows.Forms.TextBox
		Me.frLista = New System.Windows.Forms.GroupBox
		Me.optAvstamning = New System.Windows.Forms.RadioButton
		Me.optSammandrag = New System.Windows.Forms.RadioButton
		Me.optBokspec = New System.Windows.Forms.RadioButton
		Me.cmdStang = New OPUS.UI.General.OpusButton
		Me.cmdSkrivut = New OPUS.UI.General.OpusButton
		Me.cmdForhandsgranska = New OPUS.UI.General.OpusButton
		Me.lblPeriod = New System.Windows.Forms.Label
		Me.lblRubrik = New System.Windows.Forms.Label
		Me.lblDatumtom = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frLista.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtDatum
		'
		Me.txtDatum.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtDatum, True)
		Me.txtDatum.BackColor = System.Drawing.SystemColors.Window
		Me.txtDatum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDatum.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtDatum, OPUS.UI.General.FieldType.E_date)
		Me.txtDatum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDatum.Location = New System.Drawing.Point(96, 64)
		Me.txtDatum.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtDatum, 0)
		Me.ErrorProvider.SetMinSize(Me.txtDatum, 0)
		Me.txtDatum.Name = "txtDatum"
		Me.txtDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDatum.Size = New System.Drawing.Size(65, 20)
		Me.txtDatum.TabIndex = 11
		Me.txtDatum.TabStop = False
		'
		'txtPeriod
		'
		Me.txtPeriod.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPeriod, True)
		Me.txtPeriod.BackColor = System.Drawing.SystemColors.Window
		Me.txtPeriod.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPeriod.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtPeriod, OPUS.UI.General.FieldType.E_date)
		Me.txtPeriod.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPeriod.Location = New System.Drawing.Point(96, 104)
		Me.txtPeriod.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtPeriod, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPeriod, 0)
		Me.txtPeriod.Name = "txtPeriod"
		Me.txtPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPeriod.Size = New System.Drawing.Size(57, 20)
		Me.txtPeriod.TabIndex = 8
		'
		'frLista
		'
		Me.frLista.BackColor = System.Drawing.Color.Transparent
		Me.frLista.Controls.Add(Me.optAvstamning)
		Me.frLista.Controls.Add(Me.optSammandrag)
		Me.frLista.Controls.Add(Me.optBokspec)
		Me.frLista.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frLista.Location = New System.Drawing.Point(16, 184)
		Me.frLista.Name = "frLista"
		Me.frLista.Padding = New System.Windows.Forms.Padding(0)
		Me.frLista.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frLista.Size = New System.Drawing.Size(201, 113)
		Me.frLista.TabIndex = 3
		Me.frLista.TabStop = False
		Me.frLista.Text = "Lista"
		'
		'optAvstamning
		'
		Me.optAvstamning.BackColor = System.Drawing.Color.Transparent
		Me.optAvstamning.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAvstamning.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAvstamning.Location = New System.Drawing.Point(16, 72)
		Me.optAvstamning.Name = "optAvstamning"
		Me.optAvstamning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAvstamning.Size = New System.Drawing.Size(97, 17)
		Me.optAvstamning.TabIndex = 10
		Me.optAvstamning.TabStop = True
		Me.optAvstamning.Text = "Avstämning"
		Me.optAvstamning.UseVisualStyleBackColor = False
		'
		'optSammandrag
		'
		Me.optSammandrag.BackColor = System.Drawing.Color.Transparent
		Me.optSammandrag.Cursor = System.Windows.Forms.Cursors.Default
		Me.optSammandrag.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSammandrag.Location = New System.Drawing.Point(16, 48)
		Me.optSammandrag.Name = "optSammandrag"
		Me.optSammandrag.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optSammandrag.Size = New System.Drawing.Size(180, 17)
		Me.optSammandrag.TabIndex = 5
		Me.optSammandrag.TabStop = True
		Me.optSammandrag.Text = "Sammandrag"
		Me.optSammandrag.UseVisualStyleBackColor = False
		'
		'optBokspec
		'
		Me.optBokspec.BackColor = System.Drawing.Color.Transparent
		Me.optBokspec.Checked = True
		Me.optBokspec.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBokspec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBokspec.Location = New System.Drawing.Point(16, 24)
		Me.optBokspec.Name = "optBokspec"
		Me.optBokspec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBokspec.Size = New System.Drawing.Size(153, 17)
		Me.optBokspec.TabIndex = 4
		Me.optBokspec.TabStop = True
		Me.optBokspec.Text = "Bokföringsspecifikation"
		Me.optBokspec.UseVisualStyleBackColor = False
		'
		'cmdStang
		'
		Me.cmdStang.BackColor = System.Drawing.Color.Transparent
		Me.cmdStang.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStang.DockingControl = Nothing
		Me.cmdStang.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStang.Location = New System.Drawing.Point(333, 319)
		Me.cmdStang.Name = "cmdStang"
		Me.cmdStang.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStang.Size = New System.Drawing.Size(73, 25)
		Me.cmdStang.TabIndex = 2
		Me.cmdStang.Text = "S&täng"
		Me.cmdStang.UseVisualStyleBackColor = False
		'
		'cmdSkrivut
		'
		Me.cmdSkrivut.BackColor = System.Drawing.Color.Transparent
		Me.cmdSkrivut.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSkrivut.DockingControl = Nothing
		Me.cmdSkrivut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSkrivut.Location = New System.Drawing.Point(122, 319)
		Me.cmdSkrivut.Name = "cmdSkrivut"
		Me.cmdSkrivut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSkrivut.Size = New System.Drawing.Size(73, 25)
		Me.cmdSkrivut.TabIndex = 1
		Me.cmdSkrivut.Text = "&Skriv ut"
		Me.cmdSkrivut.UseVisualStyleBackColor = False
		'
		'cmdForhandsgranska
		'
		Me.cmdForhandsgranska.BackColor = System.Drawing.Color.Transparent
		Me.cmdForhandsgranska.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdForhandsgranska.DockingControl = Nothing
		Me.cmdForhandsgranska.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdForhandsgranska.Location = New System.Drawing.Point(16, 319)
		Me.cmdForhandsgranska.Name = "cmdForhandsgranska"
		Me.cmdForhandsgranska.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdForhandsgranska.Size = New System.Drawing.Size(100, 25)
		Me.cmdForhandsgranska.TabIndex = 0
		Me.cmdForhandsgranska.Text = "&Förhandsgranska"
		Me.cmdForhandsgranska.UseVisualStyleBackColor = False
		'
		'lblPeriod
		'
		Me.lblPeriod.BackColor = System.Drawing.Color.Transparent
		Me.lblPeriod.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPeriod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPeriod.Location = New System.Drawing.Point(16, 106)
		Me.lblPeriod.Name = "lblPeriod"
		Me.lblPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPeriod.Size = New System.Drawing.Size(65, 25)
		Me.lblPeriod.TabIndex = 9
		Me.lblPeriod.Text = "Period"
		'
		'lblRubrik
		'
		Me.lblRubrik.BackColor = System.Drawing.Color.Transparent
		Me.lblRubrik.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRubrik.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRubrik.Location = New System.Drawing.Point(16, 16)
		Me.lblRubrik.Name = "lblRubrik"
		Me.lblRubrik.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRubrik.Size = New System.Drawing.Size(209, 33)
		Me.lblRubrik.TabIndex = 7
		Me.lblRubrik.Text = "Kontroll före skapande av intäktsdagbok"
		'
		'lblDatumtom
		'
		Me.lblDatumtom.BackColor = System.Drawing.Color.Transparent
		Me.lblDatumtom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDatumtom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDatumtom.Location = New System.Drawing.Point(16, 64)
		Me.lblDatumtom.Name = "lblDatumtom"
		Me.lblDatumtom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDatumtom.Size = New System.Drawing.Size(65, 25)
		Me.lblDatumtom.TabIndex = 6
		Me.lblDatumtom.Text = "Datum tom"
		'
		'frmBestUtskriftExport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(418, 354)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtDatum)
		Me.Controls.Add(Me.txtPeriod)
		Me.Controls.Add(Me.frLista)
		Me.Controls.Add(Me.cmdStang)
		Me.Controls.Add(Me.cmdSkrivut)
		Me.Controls.Add(Me.cmdForhandsgranska)
		Me.Controls.Add(Me.lblPeriod)
		Me.Controls.Add(Me.lblRubrik)
		Me.Controls.Add(Me.lblDatumtom)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = False
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmBestUtskriftExport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Utskrift av Bokföringsspecifikation, Sammandrag och Avstämning"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frLista.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
End Namespace
