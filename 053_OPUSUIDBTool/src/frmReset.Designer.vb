<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReset
#Region "Windows Form Designer generated code "

	' ----------------------------------------------------------------------------
	' Method: Dispose
	' Class: frmReset
	' Description: Clean up resources
	' Arguments: Disposing - Boolean
	' ----------------------------------------------------------------------------
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Me.components IsNot Nothing Then
				Me.components.Dispose()
			End If
			_bOpusDatabaseTool = Nothing
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReset))
		Me.cmdClose = New OPUS.UI.General.OpusButton
		Me.cmdReset = New OPUS.UI.General.OpusButton
		Me.lblDatabases = New System.Windows.Forms.Label
		Me.lstDatabases = New System.Windows.Forms.ListBox
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdClose.BackColor = System.Drawing.Color.Transparent
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.DockingControl = Nothing
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(227, 193)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(85, 23)
		Me.cmdClose.TabIndex = 3
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdReset.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdReset.BackColor = System.Drawing.Color.Transparent
		Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReset.DockingControl = Nothing
		Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReset.Location = New System.Drawing.Point(136, 193)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReset.Size = New System.Drawing.Size(85, 23)
		Me.cmdReset.TabIndex = 2
		Me.cmdReset.Text = "Reset"
		Me.cmdReset.UseVisualStyleBackColor = False
		Me.lblDatabases.BackColor = System.Drawing.Color.Transparent
		Me.lblDatabases.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDatabases.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDatabases.Location = New System.Drawing.Point(12, 9)
		Me.lblDatabases.Name = "lblDatabases"
		Me.lblDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDatabases.Size = New System.Drawing.Size(97, 19)
		Me.lblDatabases.TabIndex = 0
		Me.lblDatabases.Text = "Databases:"
		Me.lstDatabases.BackColor = System.Drawing.SystemColors.Window
		Me.lstDatabases.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDatabases.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDatabases.Location = New System.Drawing.Point(12, 31)
		Me.lstDatabases.Name = "lstDatabases"
		Me.lstDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDatabases.Size = New System.Drawing.Size(300, 134)
		Me.lstDatabases.TabIndex = 1
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(324, 228)
		Me.Controls.Add(lstDatabases)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(cmdReset)
		Me.Controls.Add(lblDatabases)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmReset"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Reset user"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
	' Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

#End Region 
	Private WithEvents cmdClose As OPUS.UI.General.OpusButton
	Private WithEvents cmdReset As OPUS.UI.General.OpusButton
	Private WithEvents lblDatabases As System.Windows.Forms.Label
	Private WithEvents lstDatabases As System.Windows.Forms.ListBox
End Class
