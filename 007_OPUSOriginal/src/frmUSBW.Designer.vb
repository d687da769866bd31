<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUSBW
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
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
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents chkBW As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkOPG As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkCEPH As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkUS As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkXRay As OPUS.UI.General.OpusCheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.chkBW = New OPUS.UI.General.OpusCheckBox()
        Me.chkUS = New OPUS.UI.General.OpusCheckBox()
        Me.chkOPG = New OPUS.UI.General.OpusCheckBox()
        Me.chkCEPH = New OPUS.UI.General.OpusCheckBox()
        Me.chkXRay = New OPUS.UI.General.OpusCheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdOK, OPUS.Main.Entity.None)
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.HasAccess = True
        Me.cmdOK.Location = New System.Drawing.Point(116, 129)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, OPUS.Main.Permission.None)
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdCancel, OPUS.Main.Entity.None)
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.HasAccess = True
        Me.cmdCancel.Location = New System.Drawing.Point(197, 129)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(Me.cmdCancel, OPUS.Main.Permission.None)
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkBW
        '
        Me.chkBW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBW.DockingControl = Nothing
        Me.chkBW.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBW.Location = New System.Drawing.Point(12, 31)
        Me.chkBW.Name = "chkBW"
        Me.chkBW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBW.Size = New System.Drawing.Size(260, 17)
        Me.chkBW.TabIndex = 1
        Me.chkBW.Text = "Korrigera BW datum"
        '
        'chkUS
        '
        Me.chkUS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUS.DockingControl = Nothing
        Me.chkUS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUS.Location = New System.Drawing.Point(12, 8)
        Me.chkUS.Name = "chkUS"
        Me.chkUS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUS.Size = New System.Drawing.Size(260, 17)
        Me.chkUS.TabIndex = 0
        Me.chkUS.Text = "Korrigera US datum"
        '
        'chkOPG
        '
        Me.chkOPG.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOPG.DockingControl = Nothing
        Me.chkOPG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOPG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOPG.Location = New System.Drawing.Point(12, 54)
        Me.chkOPG.Name = "chkOPG"
        Me.chkOPG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOPG.Size = New System.Drawing.Size(260, 17)
        Me.chkOPG.TabIndex = 2
        Me.chkOPG.Text = "Korrigera OPG datum"
        '
        'chkCEPH
        '
        Me.chkCEPH.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCEPH.DockingControl = Nothing
        Me.chkCEPH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCEPH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCEPH.Location = New System.Drawing.Point(12, 104)
        Me.chkCEPH.Name = "chkCEPH"
        Me.chkCEPH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCEPH.Size = New System.Drawing.Size(260, 17)
        Me.chkCEPH.TabIndex = 3
        Me.chkCEPH.Text = "Korrigera CEPH datum"
        Me.chkCEPH.Visible = False
        '
        'chkXRay
        '
        Me.chkXRay.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkXRay.DockingControl = Nothing
        Me.chkXRay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkXRay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkXRay.Location = New System.Drawing.Point(12, 77)
        Me.chkXRay.Name = "chkXRay"
        Me.chkXRay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkXRay.Size = New System.Drawing.Size(260, 17)
        Me.chkXRay.TabIndex = 3
        Me.chkXRay.Text = "Korrigera XRay datum"
        '
        'frmUSBW
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(284, 164)
        Me.Controls.Add(Me.chkCEPH)
        Me.Controls.Add(Me.chkOPG)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkBW)
        Me.Controls.Add(Me.chkUS)
        Me.Controls.Add(Me.chkXRay)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUSBW"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Correct US /BW"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
