Partial Class frmTVR
#Region "Windows Form Designer generated code "
	Private _frmFKassen As FKassen
	Public Sub New(ByRef frmFkassen As FKassen)
		MyBase.New()
        _frmFKassen = frmFkassen
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Public WithEvents optTVRType0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents optTVRType1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents Frame13 As OPUS.UI.General.OpusGroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.Frame13 = New OPUS.UI.General.OpusGroupBox
        Me.optTVRType0 = New OPUS.UI.General.OpusRadioButton
        Me.optTVRType1 = New OPUS.UI.General.OpusRadioButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame13.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(cmdCancel, CType(0, OPUS.Main.Entity))
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(198, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(cmdCancel, CType(0, OPUS.Main.Permission))
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(cmdOK, CType(0, OPUS.Main.Entity))
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(117, 56)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(cmdOK, CType(0, OPUS.Main.Permission))
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'Frame13
        '
        Me.Frame13.Controls.Add(Me.optTVRType0)
        Me.Frame13.Controls.Add(Me.optTVRType1)
        Me.Frame13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame13.Location = New System.Drawing.Point(8, 8)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame13.Size = New System.Drawing.Size(265, 41)
        Me.Frame13.TabIndex = 0
        Me.Frame13.TabStop = False
        Me.Frame13.Text = "Typ"
        '
        'optTVRType0
        '
        Me.optTVRType0.BackColor = System.Drawing.Color.Transparent
        Me.optTVRType0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTVRType0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTVRType0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTVRType0.Location = New System.Drawing.Point(32, 16)
        Me.optTVRType0.Name = "optTVRType0"
        Me.optTVRType0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTVRType0.Size = New System.Drawing.Size(89, 17)
        Me.optTVRType0.TabIndex = 0
        Me.optTVRType0.Text = "Delräkning"
        Me.optTVRType0.UseVisualStyleBackColor = False
        '
        'optTVRType1
        '
        Me.optTVRType1.BackColor = System.Drawing.Color.Transparent
        Me.optTVRType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTVRType1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTVRType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTVRType1.Location = New System.Drawing.Point(136, 16)
        Me.optTVRType1.Name = "optTVRType1"
        Me.optTVRType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTVRType1.Size = New System.Drawing.Size(104, 17)
        Me.optTVRType1.TabIndex = 1
        Me.optTVRType1.Text = "Sluträkning"
        Me.optTVRType1.UseVisualStyleBackColor = False
        '
        'frmTVR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(280, 88)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Frame13)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTVR"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Debitering Försäkringskassan - TVR"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public intFordelning As Short

End Class
