<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_JournalEndreLinje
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
	Public WithEvents txtRefBel As System.Windows.Forms.TextBox
	Public WithEvents txtRefHon As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents chkFrikort As System.Windows.Forms.CheckBox
	Public WithEvents chkDirekte As System.Windows.Forms.CheckBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents txtRefTakstVerdi As System.Windows.Forms.TextBox
	Public WithEvents txtPat As System.Windows.Forms.TextBox
	Public WithEvents txtDKSFU As System.Windows.Forms.TextBox
	Public WithEvents txtDKdanmark As System.Windows.Forms.TextBox
	Public WithEvents tBel As System.Windows.Forms.TextBox
	Public WithEvents cboDekning As System.Windows.Forms.ComboBox
	Public WithEvents lblTakstNr As System.Windows.Forms.Label
	Public WithEvents lblPat As System.Windows.Forms.Label
	Public WithEvents lblDKSFU As System.Windows.Forms.Label
	Public WithEvents lblDKdanmark As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_JournalEndreLinje))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtRefBel = New System.Windows.Forms.TextBox
		Me.txtRefHon = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.chkFrikort = New System.Windows.Forms.CheckBox
		Me.chkDirekte = New System.Windows.Forms.CheckBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.txtRefTakstVerdi = New System.Windows.Forms.TextBox
		Me.txtPat = New System.Windows.Forms.TextBox
		Me.txtDKSFU = New System.Windows.Forms.TextBox
		Me.txtDKdanmark = New System.Windows.Forms.TextBox
		Me.tBel = New System.Windows.Forms.TextBox
		Me.cboDekning = New System.Windows.Forms.ComboBox
		Me.lblTakstNr = New System.Windows.Forms.Label
		Me.lblPat = New System.Windows.Forms.Label
		Me.lblDKSFU = New System.Windows.Forms.Label
		Me.lblDKdanmark = New System.Windows.Forms.Label
		Me._lbl_2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Text = "Endre Journallinje"
		Me.ClientSize = New System.Drawing.Size(489, 146)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.Icon = CType(resources.GetObject("frm_JournalEndreLinje.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frm_JournalEndreLinje"
		Me.Frame1.Text = "NAV takster (for utskrift)"
		Me.Frame1.Size = New System.Drawing.Size(185, 57)
		Me.Frame1.Location = New System.Drawing.Point(168, 48)
		Me.Frame1.TabIndex = 16
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Enabled = True
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Visible = True
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.Name = "Frame1"
		Me.txtRefBel.AutoSize = False
		Me.txtRefBel.Size = New System.Drawing.Size(81, 19)
		Me.txtRefBel.Location = New System.Drawing.Point(96, 32)
		Me.txtRefBel.TabIndex = 20
		Me.txtRefBel.AcceptsReturn = True
		Me.txtRefBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtRefBel.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefBel.CausesValidation = True
		Me.txtRefBel.Enabled = True
		Me.txtRefBel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefBel.HideSelection = True
		Me.txtRefBel.ReadOnly = False
		Me.txtRefBel.MaxLength = 0
		Me.txtRefBel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefBel.Multiline = False
		Me.txtRefBel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefBel.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtRefBel.TabStop = True
		Me.txtRefBel.Visible = True
		Me.txtRefBel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtRefBel.Name = "txtRefBel"
		Me.txtRefHon.AutoSize = False
		Me.txtRefHon.Size = New System.Drawing.Size(81, 19)
		Me.txtRefHon.Location = New System.Drawing.Point(8, 32)
		Me.txtRefHon.TabIndex = 18
		Me.txtRefHon.AcceptsReturn = True
		Me.txtRefHon.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtRefHon.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefHon.CausesValidation = True
		Me.txtRefHon.Enabled = True
		Me.txtRefHon.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefHon.HideSelection = True
		Me.txtRefHon.ReadOnly = False
		Me.txtRefHon.MaxLength = 0
		Me.txtRefHon.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefHon.Multiline = False
		Me.txtRefHon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefHon.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtRefHon.TabStop = True
		Me.txtRefHon.Visible = True
		Me.txtRefHon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtRefHon.Name = "txtRefHon"
		Me.Label3.Text = "Ref. bel."
		Me.Label3.Size = New System.Drawing.Size(81, 17)
		Me.Label3.Location = New System.Drawing.Point(96, 16)
		Me.Label3.TabIndex = 19
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Enabled = True
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.UseMnemonic = True
		Me.Label3.Visible = True
		Me.Label3.AutoSize = False
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label3.Name = "Label3"
		Me.Label2.Text = "Ref. hon."
		Me.Label2.Size = New System.Drawing.Size(81, 17)
		Me.Label2.Location = New System.Drawing.Point(8, 16)
		Me.Label2.TabIndex = 17
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Enabled = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.UseMnemonic = True
		Me.Label2.Visible = True
		Me.Label2.AutoSize = False
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label2.Name = "Label2"
		Me.chkFrikort.Text = "Frikort"
		Me.chkFrikort.Size = New System.Drawing.Size(137, 17)
		Me.chkFrikort.Location = New System.Drawing.Point(8, 80)
		Me.chkFrikort.TabIndex = 15
		Me.chkFrikort.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkFrikort.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkFrikort.BackColor = System.Drawing.SystemColors.Control
		Me.chkFrikort.CausesValidation = True
		Me.chkFrikort.Enabled = True
		Me.chkFrikort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFrikort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFrikort.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkFrikort.TabStop = True
		Me.chkFrikort.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkFrikort.Visible = True
		Me.chkFrikort.Name = "chkFrikort"
		Me.chkDirekte.Text = "Direkte oppgjør"
		Me.chkDirekte.Size = New System.Drawing.Size(137, 17)
		Me.chkDirekte.Location = New System.Drawing.Point(8, 56)
		Me.chkDirekte.TabIndex = 14
		Me.chkDirekte.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkDirekte.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkDirekte.BackColor = System.Drawing.SystemColors.Control
		Me.chkDirekte.CausesValidation = True
		Me.chkDirekte.Enabled = True
		Me.chkDirekte.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDirekte.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDirekte.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDirekte.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkDirekte.TabStop = True
		Me.chkDirekte.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkDirekte.Visible = True
		Me.chkDirekte.Name = "chkDirekte"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.Location = New System.Drawing.Point(312, 112)
		Me.cmdOK.TabIndex = 13
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdCancel.Text = "&Avbryt"
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.Location = New System.Drawing.Point(400, 112)
		Me.cmdCancel.TabIndex = 12
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.CausesValidation = True
		Me.cmdCancel.Enabled = True
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.TabStop = True
		Me.cmdCancel.Name = "cmdCancel"
		Me.txtRefTakstVerdi.AutoSize = False
		Me.txtRefTakstVerdi.Size = New System.Drawing.Size(57, 19)
		Me.txtRefTakstVerdi.Location = New System.Drawing.Point(168, 24)
		Me.txtRefTakstVerdi.TabIndex = 11
		Me.txtRefTakstVerdi.AcceptsReturn = True
		Me.txtRefTakstVerdi.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtRefTakstVerdi.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefTakstVerdi.CausesValidation = True
		Me.txtRefTakstVerdi.Enabled = True
		Me.txtRefTakstVerdi.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefTakstVerdi.HideSelection = True
		Me.txtRefTakstVerdi.ReadOnly = False
		Me.txtRefTakstVerdi.MaxLength = 0
		Me.txtRefTakstVerdi.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefTakstVerdi.Multiline = False
		Me.txtRefTakstVerdi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefTakstVerdi.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtRefTakstVerdi.TabStop = True
		Me.txtRefTakstVerdi.Visible = True
		Me.txtRefTakstVerdi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtRefTakstVerdi.Name = "txtRefTakstVerdi"
		Me.txtPat.AutoSize = False
		Me.txtPat.Size = New System.Drawing.Size(57, 19)
		Me.txtPat.Location = New System.Drawing.Point(424, 80)
		Me.txtPat.MaxLength = 9
		Me.txtPat.TabIndex = 5
		Me.txtPat.Visible = False
		Me.txtPat.AcceptsReturn = True
		Me.txtPat.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPat.BackColor = System.Drawing.SystemColors.Window
		Me.txtPat.CausesValidation = True
		Me.txtPat.Enabled = True
		Me.txtPat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPat.HideSelection = True
		Me.txtPat.ReadOnly = False
		Me.txtPat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPat.Multiline = False
		Me.txtPat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPat.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPat.TabStop = True
		Me.txtPat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPat.Name = "txtPat"
		Me.txtDKSFU.AutoSize = False
		Me.txtDKSFU.Size = New System.Drawing.Size(57, 19)
		Me.txtDKSFU.Location = New System.Drawing.Point(296, 24)
		Me.txtDKSFU.TabIndex = 4
		Me.txtDKSFU.TabStop = False
		Me.txtDKSFU.AcceptsReturn = True
		Me.txtDKSFU.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtDKSFU.BackColor = System.Drawing.SystemColors.Window
		Me.txtDKSFU.CausesValidation = True
		Me.txtDKSFU.Enabled = True
		Me.txtDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDKSFU.HideSelection = True
		Me.txtDKSFU.ReadOnly = False
		Me.txtDKSFU.MaxLength = 0
		Me.txtDKSFU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDKSFU.Multiline = False
		Me.txtDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDKSFU.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtDKSFU.Visible = True
		Me.txtDKSFU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtDKSFU.Name = "txtDKSFU"
		Me.txtDKdanmark.AutoSize = False
		Me.txtDKdanmark.Size = New System.Drawing.Size(57, 19)
		Me.txtDKdanmark.Location = New System.Drawing.Point(232, 24)
		Me.txtDKdanmark.TabIndex = 3
		Me.txtDKdanmark.TabStop = False
		Me.txtDKdanmark.AcceptsReturn = True
		Me.txtDKdanmark.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtDKdanmark.BackColor = System.Drawing.SystemColors.Window
		Me.txtDKdanmark.CausesValidation = True
		Me.txtDKdanmark.Enabled = True
		Me.txtDKdanmark.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDKdanmark.HideSelection = True
		Me.txtDKdanmark.ReadOnly = False
		Me.txtDKdanmark.MaxLength = 0
		Me.txtDKdanmark.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDKdanmark.Multiline = False
		Me.txtDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDKdanmark.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtDKdanmark.Visible = True
		Me.txtDKdanmark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtDKdanmark.Name = "txtDKdanmark"
		Me.tBel.AutoSize = False
		Me.tBel.Size = New System.Drawing.Size(57, 19)
		Me.tBel.Location = New System.Drawing.Point(424, 24)
		Me.tBel.TabIndex = 2
		Me.tBel.AcceptsReturn = True
		Me.tBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.tBel.BackColor = System.Drawing.SystemColors.Window
		Me.tBel.CausesValidation = True
		Me.tBel.Enabled = True
		Me.tBel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tBel.HideSelection = True
		Me.tBel.ReadOnly = False
		Me.tBel.MaxLength = 0
		Me.tBel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tBel.Multiline = False
		Me.tBel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tBel.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.tBel.TabStop = True
		Me.tBel.Visible = True
		Me.tBel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.tBel.Name = "tBel"
		Me.cboDekning.Size = New System.Drawing.Size(153, 21)
		Me.cboDekning.Location = New System.Drawing.Point(8, 24)
		Me.cboDekning.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDekning.TabIndex = 1
		Me.cboDekning.BackColor = System.Drawing.SystemColors.Window
		Me.cboDekning.CausesValidation = True
		Me.cboDekning.Enabled = True
		Me.cboDekning.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDekning.IntegralHeight = True
		Me.cboDekning.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDekning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDekning.Sorted = False
		Me.cboDekning.TabStop = True
		Me.cboDekning.Visible = True
		Me.cboDekning.Name = "cboDekning"
		Me.lblTakstNr.Text = "Takstnr"
		Me.lblTakstNr.Size = New System.Drawing.Size(60, 13)
		Me.lblTakstNr.Location = New System.Drawing.Point(168, 8)
		Me.lblTakstNr.TabIndex = 10
		Me.lblTakstNr.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblTakstNr.BackColor = System.Drawing.SystemColors.Control
		Me.lblTakstNr.Enabled = True
		Me.lblTakstNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTakstNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTakstNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTakstNr.UseMnemonic = True
		Me.lblTakstNr.Visible = True
		Me.lblTakstNr.AutoSize = True
		Me.lblTakstNr.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblTakstNr.Name = "lblTakstNr"
		Me.lblPat.BackColor = System.Drawing.Color.Transparent
		Me.lblPat.Text = "Egenandel"
		Me.lblPat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPat.Size = New System.Drawing.Size(51, 13)
		Me.lblPat.Location = New System.Drawing.Point(424, 64)
		Me.lblPat.TabIndex = 9
		Me.lblPat.Visible = False
		Me.lblPat.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblPat.Enabled = True
		Me.lblPat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPat.UseMnemonic = True
		Me.lblPat.AutoSize = True
		Me.lblPat.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblPat.Name = "lblPat"
		Me.lblDKSFU.BackColor = System.Drawing.Color.Transparent
		Me.lblDKSFU.Text = "Refusjon"
		Me.lblDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDKSFU.Size = New System.Drawing.Size(42, 13)
		Me.lblDKSFU.Location = New System.Drawing.Point(296, 8)
		Me.lblDKSFU.TabIndex = 8
		Me.lblDKSFU.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblDKSFU.Enabled = True
		Me.lblDKSFU.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDKSFU.UseMnemonic = True
		Me.lblDKSFU.Visible = True
		Me.lblDKSFU.AutoSize = True
		Me.lblDKSFU.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblDKSFU.Name = "lblDKSFU"
		Me.lblDKdanmark.BackColor = System.Drawing.Color.Transparent
		Me.lblDKdanmark.Text = "Off. Hon."
		Me.lblDKdanmark.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDKdanmark.Size = New System.Drawing.Size(43, 13)
		Me.lblDKdanmark.Location = New System.Drawing.Point(232, 8)
		Me.lblDKdanmark.TabIndex = 7
		Me.lblDKdanmark.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblDKdanmark.Enabled = True
		Me.lblDKdanmark.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDKdanmark.UseMnemonic = True
		Me.lblDKdanmark.Visible = True
		Me.lblDKdanmark.AutoSize = True
		Me.lblDKdanmark.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblDKdanmark.Name = "lblDKdanmark"
		Me._lbl_2.BackColor = System.Drawing.Color.Transparent
		Me._lbl_2.Text = "Honorar"
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._lbl_2.Size = New System.Drawing.Size(54, 13)
		Me._lbl_2.Location = New System.Drawing.Point(424, 8)
		Me._lbl_2.TabIndex = 6
		Me._lbl_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lbl_2.Enabled = True
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.UseMnemonic = True
		Me._lbl_2.Visible = True
		Me._lbl_2.AutoSize = True
		Me._lbl_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_2.Name = "_lbl_2"
		Me.Label1.Text = "Fordeling"
		Me.Label1.Size = New System.Drawing.Size(81, 17)
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.TabIndex = 0
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Controls.Add(Frame1)
		Me.Controls.Add(chkFrikort)
		Me.Controls.Add(chkDirekte)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(txtRefTakstVerdi)
		Me.Controls.Add(txtPat)
		Me.Controls.Add(txtDKSFU)
		Me.Controls.Add(txtDKdanmark)
		Me.Controls.Add(tBel)
		Me.Controls.Add(cboDekning)
		Me.Controls.Add(lblTakstNr)
		Me.Controls.Add(lblPat)
		Me.Controls.Add(lblDKSFU)
		Me.Controls.Add(lblDKdanmark)
		Me.Controls.Add(_lbl_2)
		Me.Controls.Add(Label1)
		Me.Frame1.Controls.Add(txtRefBel)
		Me.Frame1.Controls.Add(txtRefHon)
		Me.Frame1.Controls.Add(Label3)
		Me.Frame1.Controls.Add(Label2)
		Me.lbl.SetIndex(_lbl_2, CType(2, Short))
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
