Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmKvittoVal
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
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents txtKvitto As System.Windows.Forms.TextBox
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents lblKvitto As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New OPUS.UI.General.OpusButton
		Me.txtKvitto = New System.Windows.Forms.TextBox
		Me.cmdOK = New OPUS.UI.General.OpusButton
		Me.lblKvitto = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DockingControl = Nothing
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(176, 176)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "&Avbryt"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'txtKvitto
		'
		Me.txtKvitto.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtKvitto, True)
		Me.txtKvitto.BackColor = System.Drawing.SystemColors.Window
		Me.txtKvitto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtKvitto, OPUS.UI.General.FieldType.TextBox)
		Me.txtKvitto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKvitto.Location = New System.Drawing.Point(160, 44)
		Me.txtKvitto.MaxLength = 8
		Me.ErrorProvider.SetMaxSize(Me.txtKvitto, 0)
		Me.ErrorProvider.SetMinSize(Me.txtKvitto, 0)
		Me.txtKvitto.Name = "txtKvitto"
		Me.txtKvitto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKvitto.Size = New System.Drawing.Size(57, 20)
		Me.txtKvitto.TabIndex = 1
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DockingControl = Nothing
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(84, 176)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'lblKvitto
		'
		Me.lblKvitto.BackColor = System.Drawing.Color.Transparent
		Me.lblKvitto.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKvitto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKvitto.Location = New System.Drawing.Point(48, 48)
		Me.lblKvitto.Name = "lblKvitto"
		Me.lblKvitto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKvitto.Size = New System.Drawing.Size(105, 17)
		Me.lblKvitto.TabIndex = 0
		Me.lblKvitto.Text = "Kvittonr"
		Me.lblKvitto.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmKvittoVal
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(341, 213)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.txtKvitto)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblKvitto)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmKvittoVal"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Välj kvittonr"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
End Namespace
