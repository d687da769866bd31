Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRegistervård
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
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
	Public WithEvents lblKontoNr As System.Windows.Forms.Label
	Public WithEvents cmdStäng As OPUS.UI.General.OpusButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdCancel = New OPUS.UI.General.OpusButton()
    Me.cmdSave = New OPUS.UI.General.OpusButton()
    Me.cmdDelete = New OPUS.UI.General.OpusButton()
    Me.cmdNy = New OPUS.UI.General.OpusButton()
    Me.lblKontoNr = New System.Windows.Forms.Label()
    Me.cmdStäng = New OPUS.UI.General.OpusButton()
    Me.tabRegistervard = New System.Windows.Forms.TabControl()
    Me.tabRegistervard_Page2 = New System.Windows.Forms.TabPage()
    Me.dgvKonto = New OPUS.UI.General.OpusDataGridView()
    Me.txtProjekt = New System.Windows.Forms.TextBox()
    Me.lblProjekt = New System.Windows.Forms.Label()
    Me.txtEgen = New System.Windows.Forms.TextBox()
    Me.cboSort = New System.Windows.Forms.ComboBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.cboKontoTyp = New System.Windows.Forms.ComboBox()
    Me.lblKontotyp = New System.Windows.Forms.Label()
    Me.txtKontoBenämning = New System.Windows.Forms.TextBox()
    Me.lblKontoText = New System.Windows.Forms.Label()
    Me.txtKontoNr = New System.Windows.Forms.TextBox()
    Me.lblMotpart = New System.Windows.Forms.Label()
    Me.txtMotpart = New System.Windows.Forms.TextBox()
    CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabRegistervard.SuspendLayout()
    Me.tabRegistervard_Page2.SuspendLayout()
    CType(Me.dgvKonto, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.DockingControl = Nothing
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Location = New System.Drawing.Point(321, 456)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
    Me.cmdCancel.TabIndex = 48
    Me.cmdCancel.Text = "&Avbryt"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'cmdSave
    '
    Me.cmdSave.BackColor = System.Drawing.Color.Transparent
    Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSave.DockingControl = Nothing
    Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSave.Location = New System.Drawing.Point(84, 456)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSave.Size = New System.Drawing.Size(73, 25)
    Me.cmdSave.TabIndex = 37
    Me.cmdSave.Text = "&Spara"
    Me.cmdSave.UseVisualStyleBackColor = False
    '
    'cmdDelete
    '
    Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
    Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdDelete.DockingControl = Nothing
    Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdDelete.Location = New System.Drawing.Point(242, 456)
    Me.cmdDelete.Name = "cmdDelete"
    Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdDelete.Size = New System.Drawing.Size(73, 25)
    Me.cmdDelete.TabIndex = 36
    Me.cmdDelete.Text = "Ta &bort"
    Me.cmdDelete.UseVisualStyleBackColor = False
    '
    'cmdNy
    '
    Me.cmdNy.BackColor = System.Drawing.Color.Transparent
    Me.cmdNy.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdNy.DockingControl = Nothing
    Me.cmdNy.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdNy.Location = New System.Drawing.Point(163, 456)
    Me.cmdNy.Name = "cmdNy"
    Me.cmdNy.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdNy.Size = New System.Drawing.Size(73, 25)
    Me.cmdNy.TabIndex = 35
    Me.cmdNy.Text = "&Ny"
    Me.cmdNy.UseVisualStyleBackColor = False
    '
    'lblKontoNr
    '
    Me.lblKontoNr.BackColor = System.Drawing.Color.Transparent
    Me.lblKontoNr.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblKontoNr.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblKontoNr.Location = New System.Drawing.Point(31, 48)
    Me.lblKontoNr.Name = "lblKontoNr"
    Me.lblKontoNr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblKontoNr.Size = New System.Drawing.Size(86, 17)
    Me.lblKontoNr.TabIndex = 12
    Me.lblKontoNr.Text = "Kontonummer"
    '
    'cmdStäng
    '
    Me.cmdStäng.BackColor = System.Drawing.Color.Transparent
    Me.cmdStäng.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdStäng.DockingControl = Nothing
    Me.cmdStäng.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdStäng.Location = New System.Drawing.Point(400, 456)
    Me.cmdStäng.Name = "cmdStäng"
    Me.cmdStäng.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdStäng.Size = New System.Drawing.Size(73, 25)
    Me.cmdStäng.TabIndex = 38
    Me.cmdStäng.Text = "S&täng"
    Me.cmdStäng.UseVisualStyleBackColor = False
    '
    'tabRegistervard
    '
    Me.tabRegistervard.Controls.Add(Me.tabRegistervard_Page2)
    Me.tabRegistervard.Location = New System.Drawing.Point(5, 8)
    Me.tabRegistervard.Name = "tabRegistervard"
    Me.tabRegistervard.SelectedIndex = 0
    Me.tabRegistervard.Size = New System.Drawing.Size(615, 434)
    Me.tabRegistervard.TabIndex = 49
    '
    'tabRegistervard_Page2
    '
    Me.tabRegistervard_Page2.BackColor = System.Drawing.Color.Transparent
    Me.tabRegistervard_Page2.Controls.Add(Me.dgvKonto)
    Me.tabRegistervard_Page2.Controls.Add(Me.txtProjekt)
    Me.tabRegistervard_Page2.Controls.Add(Me.lblProjekt)
    Me.tabRegistervard_Page2.Controls.Add(Me.txtEgen)
    Me.tabRegistervard_Page2.Controls.Add(Me.cboSort)
    Me.tabRegistervard_Page2.Controls.Add(Me.Label6)
    Me.tabRegistervard_Page2.Controls.Add(Me.cboKontoTyp)
    Me.tabRegistervard_Page2.Controls.Add(Me.lblKontotyp)
    Me.tabRegistervard_Page2.Controls.Add(Me.txtKontoBenämning)
    Me.tabRegistervard_Page2.Controls.Add(Me.lblKontoText)
    Me.tabRegistervard_Page2.Controls.Add(Me.txtKontoNr)
    Me.tabRegistervard_Page2.Controls.Add(Me.lblKontoNr)
    Me.tabRegistervard_Page2.Controls.Add(Me.lblMotpart)
    Me.tabRegistervard_Page2.Controls.Add(Me.txtMotpart)
    Me.tabRegistervard_Page2.Location = New System.Drawing.Point(4, 22)
    Me.tabRegistervard_Page2.Name = "tabRegistervard_Page2"
    Me.tabRegistervard_Page2.Padding = New System.Windows.Forms.Padding(3)
    Me.tabRegistervard_Page2.Size = New System.Drawing.Size(607, 408)
    Me.tabRegistervard_Page2.TabIndex = 1
    Me.tabRegistervard_Page2.Text = "Konton"
    '
    'dgvKonto
    '
    Me.dgvKonto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvKonto.Location = New System.Drawing.Point(31, 165)
    Me.dgvKonto.Name = "dgvKonto"
    Me.dgvKonto.Size = New System.Drawing.Size(455, 223)
    Me.dgvKonto.TabIndex = 57
    '
    'txtProjekt
    '
    Me.txtProjekt.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtProjekt, True)
    Me.txtProjekt.BackColor = System.Drawing.SystemColors.Window
    Me.txtProjekt.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtProjekt, OPUS.UI.General.FieldType.FieldNumeric)
    Me.txtProjekt.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtProjekt.Location = New System.Drawing.Point(112, 139)
    Me.txtProjekt.MaxLength = 10
    Me.ErrorProvider.SetMaxSize(Me.txtProjekt, 0)
    Me.ErrorProvider.SetMinSize(Me.txtProjekt, 0)
    Me.txtProjekt.Name = "txtProjekt"
    Me.txtProjekt.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtProjekt.Size = New System.Drawing.Size(129, 20)
    Me.txtProjekt.TabIndex = 56
    '
    'lblProjekt
    '
    Me.lblProjekt.BackColor = System.Drawing.Color.Transparent
    Me.lblProjekt.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblProjekt.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblProjekt.Location = New System.Drawing.Point(29, 143)
    Me.lblProjekt.Name = "lblProjekt"
    Me.lblProjekt.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblProjekt.Size = New System.Drawing.Size(89, 17)
    Me.lblProjekt.TabIndex = 55
    Me.lblProjekt.Text = "Projekt"
    '
    'txtEgen
    '
    Me.txtEgen.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtEgen, True)
    Me.txtEgen.BackColor = System.Drawing.SystemColors.Window
    Me.txtEgen.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtEgen, OPUS.UI.General.FieldType.FieldNumeric)
    Me.txtEgen.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtEgen.Location = New System.Drawing.Point(414, 108)
    Me.txtEgen.MaxLength = 0
    Me.ErrorProvider.SetMaxSize(Me.txtEgen, 0)
    Me.ErrorProvider.SetMinSize(Me.txtEgen, 0)
    Me.txtEgen.Name = "txtEgen"
    Me.txtEgen.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtEgen.Size = New System.Drawing.Size(50, 20)
    Me.txtEgen.TabIndex = 54
    Me.txtEgen.Visible = False
    '
    'cboSort
    '
    Me.ErrorProvider.SetAllowEmpty(Me.cboSort, True)
    Me.cboSort.BackColor = System.Drawing.SystemColors.Window
    Me.cboSort.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ErrorProvider.SetFieldType(Me.cboSort, OPUS.UI.General.FieldType.FieldNumeric)
    Me.cboSort.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboSort.Location = New System.Drawing.Point(362, 108)
    Me.ErrorProvider.SetMaxSize(Me.cboSort, 0)
    Me.ErrorProvider.SetMinSize(Me.cboSort, 0)
    Me.cboSort.Name = "cboSort"
    Me.cboSort.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboSort.Size = New System.Drawing.Size(41, 21)
    Me.cboSort.TabIndex = 53
    '
    'Label6
    '
    Me.Label6.BackColor = System.Drawing.Color.Transparent
    Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label6.Location = New System.Drawing.Point(275, 112)
    Me.Label6.Name = "Label6"
    Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label6.Size = New System.Drawing.Size(100, 13)
    Me.Label6.TabIndex = 52
    Me.Label6.Text = "Sorteringskod"
    '
    'cboKontoTyp
    '
    Me.ErrorProvider.SetAllowEmpty(Me.cboKontoTyp, True)
    Me.cboKontoTyp.BackColor = System.Drawing.SystemColors.Window
    Me.cboKontoTyp.Cursor = System.Windows.Forms.Cursors.Default
    Me.ErrorProvider.SetFieldType(Me.cboKontoTyp, OPUS.UI.General.FieldType.FieldNumeric)
    Me.cboKontoTyp.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboKontoTyp.Location = New System.Drawing.Point(112, 108)
    Me.ErrorProvider.SetMaxSize(Me.cboKontoTyp, 0)
    Me.ErrorProvider.SetMinSize(Me.cboKontoTyp, 0)
    Me.cboKontoTyp.Name = "cboKontoTyp"
    Me.cboKontoTyp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboKontoTyp.Size = New System.Drawing.Size(147, 21)
    Me.cboKontoTyp.TabIndex = 50
    Me.cboKontoTyp.Visible = False
    '
    'lblKontotyp
    '
    Me.lblKontotyp.BackColor = System.Drawing.Color.Transparent
    Me.lblKontotyp.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblKontotyp.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblKontotyp.Location = New System.Drawing.Point(28, 112)
    Me.lblKontotyp.Name = "lblKontotyp"
    Me.lblKontotyp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblKontotyp.Size = New System.Drawing.Size(89, 17)
    Me.lblKontotyp.TabIndex = 48
    Me.lblKontotyp.Text = "Kontotype"
    '
    'txtKontoBenämning
    '
    Me.txtKontoBenämning.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtKontoBenämning, True)
    Me.txtKontoBenämning.BackColor = System.Drawing.SystemColors.Window
    Me.txtKontoBenämning.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtKontoBenämning, OPUS.UI.General.FieldType.FieldNumeric)
    Me.txtKontoBenämning.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtKontoBenämning.Location = New System.Drawing.Point(112, 77)
    Me.txtKontoBenämning.MaxLength = 50
    Me.ErrorProvider.SetMaxSize(Me.txtKontoBenämning, 0)
    Me.ErrorProvider.SetMinSize(Me.txtKontoBenämning, 0)
    Me.txtKontoBenämning.Name = "txtKontoBenämning"
    Me.txtKontoBenämning.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtKontoBenämning.Size = New System.Drawing.Size(297, 20)
    Me.txtKontoBenämning.TabIndex = 16
    '
    'lblKontoText
    '
    Me.lblKontoText.BackColor = System.Drawing.Color.Transparent
    Me.lblKontoText.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblKontoText.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblKontoText.Location = New System.Drawing.Point(28, 81)
    Me.lblKontoText.Name = "lblKontoText"
    Me.lblKontoText.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblKontoText.Size = New System.Drawing.Size(89, 17)
    Me.lblKontoText.TabIndex = 15
    Me.lblKontoText.Text = "Benämning"
    '
    'txtKontoNr
    '
    Me.txtKontoNr.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtKontoNr, True)
    Me.txtKontoNr.BackColor = System.Drawing.SystemColors.Window
    Me.txtKontoNr.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtKontoNr, OPUS.UI.General.FieldType.FieldNumeric)
    Me.txtKontoNr.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtKontoNr.Location = New System.Drawing.Point(112, 45)
    Me.txtKontoNr.MaxLength = 10
    Me.ErrorProvider.SetMaxSize(Me.txtKontoNr, 0)
    Me.ErrorProvider.SetMinSize(Me.txtKontoNr, 0)
    Me.txtKontoNr.Name = "txtKontoNr"
    Me.txtKontoNr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtKontoNr.Size = New System.Drawing.Size(129, 20)
    Me.txtKontoNr.TabIndex = 14
    '
    'lblMotpart
    '
    Me.lblMotpart.BackColor = System.Drawing.SystemColors.Control
    Me.lblMotpart.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblMotpart.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMotpart.Location = New System.Drawing.Point(28, 112)
    Me.lblMotpart.Name = "lblMotpart"
    Me.lblMotpart.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblMotpart.Size = New System.Drawing.Size(89, 17)
    Me.lblMotpart.TabIndex = 49
    Me.lblMotpart.Text = "Motpart"
    '
    'txtMotpart
    '
    Me.txtMotpart.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtMotpart, True)
    Me.txtMotpart.BackColor = System.Drawing.SystemColors.Window
    Me.txtMotpart.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtMotpart, OPUS.UI.General.FieldType.FieldNumeric)
    Me.txtMotpart.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtMotpart.Location = New System.Drawing.Point(113, 108)
    Me.txtMotpart.MaxLength = 10
    Me.ErrorProvider.SetMaxSize(Me.txtMotpart, 0)
    Me.ErrorProvider.SetMinSize(Me.txtMotpart, 0)
    Me.txtMotpart.Name = "txtMotpart"
    Me.txtMotpart.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtMotpart.Size = New System.Drawing.Size(129, 20)
    Me.txtMotpart.TabIndex = 51
    '
    'frmRegistervård
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(524, 493)
    Me.ControlBox = False
    Me.Controls.Add(Me.tabRegistervard)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdSave)
    Me.Controls.Add(Me.cmdDelete)
    Me.Controls.Add(Me.cmdNy)
    Me.Controls.Add(Me.cmdStäng)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmRegistervård"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Registervård"
    CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabRegistervard.ResumeLayout(False)
    Me.tabRegistervard_Page2.ResumeLayout(False)
    Me.tabRegistervard_Page2.PerformLayout()
    CType(Me.dgvKonto, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
	Friend WithEvents tabRegistervard As System.Windows.Forms.TabControl
	Friend WithEvents tabRegistervard_Page2 As System.Windows.Forms.TabPage
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents cmdSave As OPUS.UI.General.OpusButton
	Public WithEvents cmdDelete As OPUS.UI.General.OpusButton
	Public WithEvents cmdNy As OPUS.UI.General.OpusButton
	Public WithEvents lblKontotyp As System.Windows.Forms.Label
	Public WithEvents txtKontoBenämning As System.Windows.Forms.TextBox
	Public WithEvents lblKontoText As System.Windows.Forms.Label
	Public WithEvents txtKontoNr As System.Windows.Forms.TextBox
	Public WithEvents lblMotpart As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents cboKontoTyp As System.Windows.Forms.ComboBox
	Public WithEvents txtMotpart As System.Windows.Forms.TextBox
	Public WithEvents txtProjekt As System.Windows.Forms.TextBox
	Public WithEvents lblProjekt As System.Windows.Forms.Label
	Public WithEvents txtEgen As System.Windows.Forms.TextBox
	Public WithEvents cboSort As System.Windows.Forms.ComboBox
	Friend WithEvents dgvKonto As OPUS.UI.General.OpusDataGridView
#End Region 
End Class
End Namespace
