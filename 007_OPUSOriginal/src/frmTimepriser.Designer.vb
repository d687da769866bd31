<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimepriser
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimepriser))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tBel = New OPUS.UI.General.OpusTextBox
		Me.BehCbo = New OPUS.UI.General.OpusComboBox
		Me.txtTekst = New OPUS.UI.General.OpusTextBox
		Me.lst = New OPUS.UI.General.OpusListBox
		Me._lbl_2 = New OPUS.UI.General.OpusLabel
		Me._lbl_1 = New OPUS.UI.General.OpusLabel
		Me._lbl_0 = New OPUS.UI.General.OpusLabel
		Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.btnPanel = New OPUS.UI.General.ButtonPanel
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tBel
		'
		Me.tBel.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.tBel, True)
		Me.tBel.BackColor = System.Drawing.SystemColors.Window
		Me.tBel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.tBel, OPUS.UI.General.FieldType.NotSet)
		Me.tBel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tBel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tBel.Location = New System.Drawing.Point(296, 315)
		Me.tBel.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.tBel, 0)
		Me.ErrorProvider.SetMinSize(Me.tBel, 0)
		Me.tBel.Multiline = True
		Me.tBel.Name = "tBel"
		Me.tBel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tBel.Size = New System.Drawing.Size(59, 21)
		Me.tBel.TabIndex = 2
		Me.tBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'BehCbo
		'
		Me.ErrorProvider.SetAllowEmpty(Me.BehCbo, True)
		Me.BehCbo.BackColor = System.Drawing.SystemColors.Window
		Me.BehCbo.Cursor = System.Windows.Forms.Cursors.Default
		Me.BehCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.BehCbo, OPUS.UI.General.FieldType.NotSet)
		Me.BehCbo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BehCbo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.BehCbo.IntegralHeight = False
		Me.BehCbo.Location = New System.Drawing.Point(360, 315)
		Me.ErrorProvider.SetMaxSize(Me.BehCbo, 0)
		Me.ErrorProvider.SetMinSize(Me.BehCbo, 0)
		Me.BehCbo.Name = "BehCbo"
		Me.BehCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BehCbo.Size = New System.Drawing.Size(223, 22)
		Me.BehCbo.TabIndex = 3
		'
		'txtTekst
		'
		Me.txtTekst.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTekst, True)
		Me.txtTekst.BackColor = System.Drawing.SystemColors.Window
		Me.txtTekst.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTekst, OPUS.UI.General.FieldType.NotSet)
		Me.txtTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTekst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTekst.Location = New System.Drawing.Point(5, 315)
		Me.txtTekst.MaxLength = 40
		Me.ErrorProvider.SetMaxSize(Me.txtTekst, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTekst, 0)
		Me.txtTekst.Name = "txtTekst"
		Me.txtTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTekst.Size = New System.Drawing.Size(285, 20)
		Me.txtTekst.TabIndex = 1
		'
		'lst
		'
		Me.lst.BackColor = System.Drawing.SystemColors.Window
		Me.lst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst.ItemHeight = 14
		Me.lst.Location = New System.Drawing.Point(6, 9)
		Me.lst.Name = "lst"
		Me.lst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst.Size = New System.Drawing.Size(579, 284)
		Me.lst.TabIndex = 0
		'
		'_lbl_2
		'
		Me._lbl_2.BorderColor = System.Drawing.Color.Black
		Me._lbl_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lbl_2.BorderWidth = 1
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
		Me._lbl_2.Location = New System.Drawing.Point(295, 299)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(61, 39)
		Me._lbl_2.TabIndex = 12
		Me._lbl_2.Text = "Pris"
		Me._lbl_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_2.Visible = False
		'
		'_lbl_1
		'
		Me._lbl_1.BorderColor = System.Drawing.Color.Black
		Me._lbl_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lbl_1.BorderWidth = 1
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.SetIndex(Me._lbl_1, CType(1, Short))
		Me._lbl_1.Location = New System.Drawing.Point(4, 299)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(287, 39)
		Me._lbl_1.TabIndex = 11
		Me._lbl_1.Text = "Takstnavn"
		Me._lbl_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_1.Visible = False
		'
		'_lbl_0
		'
		Me._lbl_0.BorderColor = System.Drawing.Color.Black
		Me._lbl_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lbl_0.BorderWidth = 1
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.SetIndex(Me._lbl_0, CType(0, Short))
		Me._lbl_0.Location = New System.Drawing.Point(360, 299)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(225, 39)
		Me._lbl_0.TabIndex = 10
		Me._lbl_0.Text = "Brukes kun av"
		Me._lbl_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_0.Visible = False
		'
		'btnPanel
		'
		Me.btnPanel.BackColor = System.Drawing.Color.Transparent
		Me.btnPanel.Location = New System.Drawing.Point(5, 343)
		Me.btnPanel.Name = "btnPanel"
		Me.btnPanel.NavigationButtonsVisible = False
		Me.btnPanel.Size = New System.Drawing.Size(580, 32)
		Me.btnPanel.TabIndex = 13
		Me.btnPanel.ToolButtonVisible = False
		'
		'frmTimepriser
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(591, 384)
		Me.Controls.Add(Me.btnPanel)
		Me.Controls.Add(Me.tBel)
		Me.Controls.Add(Me.BehCbo)
		Me.Controls.Add(Me.txtTekst)
		Me.Controls.Add(Me.lst)
		Me.Controls.Add(Me._lbl_2)
		Me.Controls.Add(Me._lbl_1)
		Me.Controls.Add(Me._lbl_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(136, 366)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTimepriser"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Timepriser"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents tBel As OPUS.UI.General.OpusTextBox
    Public WithEvents BehCbo As OPUS.UI.General.OpusComboBox
    Public WithEvents txtTekst As OPUS.UI.General.OpusTextBox
	Public WithEvents lst As OPUS.UI.General.OpusListBox
    Public WithEvents _lbl_2 As OPUS.UI.General.OpusLabel
    Public WithEvents _lbl_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lbl_0 As OPUS.UI.General.OpusLabel
    Friend WithEvents btnPanel As OPUS.UI.General.ButtonPanel
	Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
End Class
