<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdminAuditDB
#Region "Windows Form Designer generated code "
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
    Private WithEvents cmdOK As UI.General.OpusButton
    Private WithEvents cmdCancel As UI.General.OpusButton
    Private WithEvents txtDB As UI.General.OpusTextBox
    Private WithEvents cmdSelectDB As UI.General.OpusButton
    Private WithEvents optOtherDB As UI.General.OpusRadioButton
    Private WithEvents optDefaultDB As UI.General.OpusRadioButton
    Private WithEvents frmDatabase As UI.General.OpusGroupBox
    Private WithEvents optEnabled As UI.General.OpusRadioButton
    Private WithEvents optDisabled As UI.General.OpusRadioButton
    Private WithEvents frmStatus As UI.General.OpusGroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdminAuditDB))
        Me.cmdOK = New UI.General.OpusButton
        Me.cmdCancel = New UI.General.OpusButton
        Me.frmDatabase = New UI.General.OpusGroupBox
        Me.txtDB = New UI.General.OpusTextBox
        Me.cmdSelectDB = New UI.General.OpusButton
        Me.optOtherDB = New UI.General.OpusRadioButton
        Me.optDefaultDB = New UI.General.OpusRadioButton
        Me.frmStatus = New UI.General.OpusGroupBox
        Me.optEnabled = New UI.General.OpusRadioButton
        Me.optDisabled = New UI.General.OpusRadioButton
        DirectCast(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmDatabase.SuspendLayout()
        Me.frmStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(378, 100)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.TabStop = False
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(459, 100)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmDatabase
        '
        Me.frmDatabase.Controls.Add(Me.txtDB)
        Me.frmDatabase.Controls.Add(Me.cmdSelectDB)
        Me.frmDatabase.Controls.Add(Me.optOtherDB)
        Me.frmDatabase.Controls.Add(Me.optDefaultDB)
        Me.frmDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmDatabase.Location = New System.Drawing.Point(200, 12)
        Me.frmDatabase.Name = "frmDatabase"
        Me.frmDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDatabase.Size = New System.Drawing.Size(337, 69)
        Me.frmDatabase.TabIndex = 1
        Me.frmDatabase.TabStop = False
        Me.frmDatabase.Text = "Audit Database"
        '
        'txtDB
        '
        Me.txtDB.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDB, True)
        Me.txtDB.BackColor = System.Drawing.SystemColors.Window
        Me.txtDB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDB, OPUS.UI.General.FieldType.String)
        Me.txtDB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDB.Location = New System.Drawing.Point(72, 42)
        Me.txtDB.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDB, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDB, 0)
        Me.txtDB.Name = "txtDB"
        Me.txtDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDB.Size = New System.Drawing.Size(237, 20)
        Me.txtDB.TabIndex = 2
        '
        'cmdSelectDB
        '
        Me.cmdSelectDB.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelectDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectDB.DockingControl = Nothing
        Me.cmdSelectDB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectDB.Location = New System.Drawing.Point(310, 40)
        Me.cmdSelectDB.Name = "cmdSelectDB"
        Me.cmdSelectDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectDB.Size = New System.Drawing.Size(24, 23)
        Me.cmdSelectDB.TabIndex = 3
        Me.cmdSelectDB.Text = "..."
        Me.cmdSelectDB.UseVisualStyleBackColor = False
        '
        'optOtherDB
        '
        Me.optOtherDB.BackColor = System.Drawing.Color.Transparent
        Me.optOtherDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOtherDB.Enabled = False
        Me.optOtherDB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOtherDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOtherDB.Location = New System.Drawing.Point(12, 44)
        Me.optOtherDB.Name = "optOtherDB"
        Me.optOtherDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOtherDB.Size = New System.Drawing.Size(61, 17)
        Me.optOtherDB.TabIndex = 1
        Me.optOtherDB.TabStop = True
        Me.optOtherDB.Text = "Other"
        Me.optOtherDB.UseVisualStyleBackColor = False
        '
        'optDefaultDB
        '
        Me.optDefaultDB.BackColor = System.Drawing.Color.Transparent
        Me.optDefaultDB.Checked = True
        Me.optDefaultDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDefaultDB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDefaultDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDefaultDB.Location = New System.Drawing.Point(12, 20)
        Me.optDefaultDB.Name = "optDefaultDB"
        Me.optDefaultDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDefaultDB.Size = New System.Drawing.Size(181, 17)
        Me.optDefaultDB.TabIndex = 0
        Me.optDefaultDB.TabStop = True
        Me.optDefaultDB.Text = "Default"
        Me.optDefaultDB.UseVisualStyleBackColor = False
        '
        'frmStatus
        '
        Me.frmStatus.Controls.Add(Me.optEnabled)
        Me.frmStatus.Controls.Add(Me.optDisabled)
        Me.frmStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmStatus.Location = New System.Drawing.Point(8, 12)
        Me.frmStatus.Name = "frmStatus"
        Me.frmStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmStatus.Size = New System.Drawing.Size(185, 69)
        Me.frmStatus.TabIndex = 0
        Me.frmStatus.TabStop = False
        Me.frmStatus.Text = "Audit Status"
        '
        'optEnabled
        '
        Me.optEnabled.BackColor = System.Drawing.Color.Transparent
        Me.optEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEnabled.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEnabled.Location = New System.Drawing.Point(16, 44)
        Me.optEnabled.Name = "optEnabled"
        Me.optEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEnabled.Size = New System.Drawing.Size(161, 17)
        Me.optEnabled.TabIndex = 1
        Me.optEnabled.TabStop = True
        Me.optEnabled.Text = "Enabled"
        Me.optEnabled.UseVisualStyleBackColor = False
        '
        'optDisabled
        '
        Me.optDisabled.BackColor = System.Drawing.Color.Transparent
        Me.optDisabled.Checked = True
        Me.optDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisabled.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDisabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisabled.Location = New System.Drawing.Point(16, 20)
        Me.optDisabled.Name = "optDisabled"
        Me.optDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisabled.Size = New System.Drawing.Size(161, 17)
        Me.optDisabled.TabIndex = 0
        Me.optDisabled.TabStop = True
        Me.optDisabled.Text = "Disabled"
        Me.optDisabled.UseVisualStyleBackColor = False
        '
        'frmAdminAuditDB
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(545, 135)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.frmDatabase)
        Me.Controls.Add(Me.frmStatus)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdminAuditDB"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Audit Settings"
        DirectCast(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmDatabase.ResumeLayout(False)
        Me.frmDatabase.PerformLayout()
        Me.frmStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
