<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecordInfo
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents txtDentalLabAmount As OPUS.UI.General.OpusTextBox
	Public WithEvents txtAmount As OPUS.UI.General.OpusTextBox
	Public WithEvents txtRecordText As OPUS.UI.General.OpusTextBox
	Public WithEvents lblDentalLabAmount As OPUS.UI.General.OpusLabel
	Public WithEvents lblAmount As OPUS.UI.General.OpusLabel
	Public WithEvents chkObs As System.Windows.Forms.CheckBox
	Public WithEvents chkJournalFinished As System.Windows.Forms.CheckBox
	Public WithEvents lblRecordText As OPUS.UI.General.OpusLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New OPUS.UI.General.OpusButton()
		Me.txtDentalLabAmount = New OPUS.UI.General.OpusTextBox()
		Me.txtAmount = New OPUS.UI.General.OpusTextBox()
		Me.txtRecordText = New OPUS.UI.General.OpusTextBox()
		Me.lblDentalLabAmount = New OPUS.UI.General.OpusLabel()
		Me.lblAmount = New OPUS.UI.General.OpusLabel()
		Me.lblRecordText = New OPUS.UI.General.OpusLabel()
		Me.chkObs = New System.Windows.Forms.CheckBox()
		Me.chkJournalFinished = New System.Windows.Forms.CheckBox()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DockingControl = Nothing
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(507, 233)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(75, 23)
		Me.cmdOK.TabIndex = 6
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'txtDentalLabAmount
		'
		Me.txtDentalLabAmount.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtDentalLabAmount, True)
		Me.txtDentalLabAmount.BackColor = System.Drawing.SystemColors.Window
		Me.txtDentalLabAmount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtDentalLabAmount, OPUS.UI.General.FieldType.AllTypes)
		Me.txtDentalLabAmount.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDentalLabAmount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDentalLabAmount.Location = New System.Drawing.Point(304, 208)
		Me.txtDentalLabAmount.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtDentalLabAmount, 0)
		Me.ErrorProvider.SetMinSize(Me.txtDentalLabAmount, 0)
		Me.txtDentalLabAmount.Name = "txtDentalLabAmount"
		Me.txtDentalLabAmount.ReadOnly = True
		Me.txtDentalLabAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDentalLabAmount.Size = New System.Drawing.Size(89, 20)
		Me.txtDentalLabAmount.TabIndex = 4
		'
		'txtAmount
		'
		Me.txtAmount.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAmount, True)
		Me.txtAmount.BackColor = System.Drawing.SystemColors.Window
		Me.txtAmount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtAmount, OPUS.UI.General.FieldType.AllTypes)
		Me.txtAmount.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAmount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAmount.Location = New System.Drawing.Point(496, 208)
		Me.txtAmount.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAmount, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAmount, 0)
		Me.txtAmount.Name = "txtAmount"
		Me.txtAmount.ReadOnly = True
		Me.txtAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAmount.Size = New System.Drawing.Size(89, 20)
		Me.txtAmount.TabIndex = 2
		'
		'txtRecordText
		'
		Me.txtRecordText.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtRecordText, True)
		Me.txtRecordText.BackColor = System.Drawing.SystemColors.Window
		Me.txtRecordText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtRecordText, OPUS.UI.General.FieldType.AllTypes)
		Me.txtRecordText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRecordText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRecordText.Location = New System.Drawing.Point(8, 24)
		Me.txtRecordText.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtRecordText, 0)
		Me.ErrorProvider.SetMinSize(Me.txtRecordText, 0)
		Me.txtRecordText.Multiline = True
		Me.txtRecordText.Name = "txtRecordText"
		Me.txtRecordText.ReadOnly = True
		Me.txtRecordText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRecordText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtRecordText.Size = New System.Drawing.Size(577, 177)
		Me.txtRecordText.TabIndex = 1
		'
		'lblDentalLabAmount
		'
		Me.lblDentalLabAmount.BorderColor = System.Drawing.Color.Black
		Me.lblDentalLabAmount.BorderWidth = 1
		Me.lblDentalLabAmount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDentalLabAmount.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDentalLabAmount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDentalLabAmount.Location = New System.Drawing.Point(198, 211)
		Me.lblDentalLabAmount.Name = "lblDentalLabAmount"
		Me.lblDentalLabAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDentalLabAmount.Size = New System.Drawing.Size(105, 17)
		Me.lblDentalLabAmount.TabIndex = 5
		Me.lblDentalLabAmount.Text = "Dental lab amount"
		'
		'lblAmount
		'
		Me.lblAmount.BorderColor = System.Drawing.Color.Black
		Me.lblAmount.BorderWidth = 1
		Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAmount.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAmount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAmount.Location = New System.Drawing.Point(414, 211)
		Me.lblAmount.Name = "lblAmount"
		Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAmount.Size = New System.Drawing.Size(81, 17)
		Me.lblAmount.TabIndex = 3
		Me.lblAmount.Text = "Amount"
		'
		'lblRecordText
		'
		Me.lblRecordText.BorderColor = System.Drawing.Color.Black
		Me.lblRecordText.BorderWidth = 1
		Me.lblRecordText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRecordText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRecordText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRecordText.Location = New System.Drawing.Point(8, 8)
		Me.lblRecordText.Name = "lblRecordText"
		Me.lblRecordText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRecordText.Size = New System.Drawing.Size(577, 17)
		Me.lblRecordText.TabIndex = 0
		Me.lblRecordText.Text = "Record text"
		'
		'chkObs
		'
		Me.chkObs.BackColor = System.Drawing.Color.Transparent
		Me.chkObs.Checked = True
		Me.chkObs.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkObs.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkObs.Enabled = False
		Me.chkObs.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkObs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkObs.Location = New System.Drawing.Point(8, 233)
		Me.chkObs.Name = "chkObs"
		Me.chkObs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkObs.Size = New System.Drawing.Size(159, 29)
		Me.chkObs.TabIndex = 46
		Me.chkObs.UseVisualStyleBackColor = False
		Me.chkObs.Visible = False
		'
		'chkJournalFinished
		'
		Me.chkJournalFinished.BackColor = System.Drawing.Color.Transparent
		Me.chkJournalFinished.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJournalFinished.Enabled = False
		Me.chkJournalFinished.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkJournalFinished.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJournalFinished.Location = New System.Drawing.Point(8, 205)
		Me.chkJournalFinished.Name = "chkJournalFinished"
		Me.chkJournalFinished.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJournalFinished.Size = New System.Drawing.Size(159, 29)
		Me.chkJournalFinished.TabIndex = 47
		Me.chkJournalFinished.Text = "Journal finished"
		Me.chkJournalFinished.UseVisualStyleBackColor = False
		'
		'frmRecordInfo
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(594, 266)
		Me.Controls.Add(Me.chkJournalFinished)
		Me.Controls.Add(Me.chkObs)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.txtDentalLabAmount)
		Me.Controls.Add(Me.txtAmount)
		Me.Controls.Add(Me.txtRecordText)
		Me.Controls.Add(Me.lblDentalLabAmount)
		Me.Controls.Add(Me.lblAmount)
		Me.Controls.Add(Me.lblRecordText)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRecordInfo"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Record information"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
