Partial Class PurreGebyr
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
    Public WithEvents AlleOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents EnkeltOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents IkkeOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AlleOpt = New OPUS.UI.General.OpusRadioButton
        Me.EnkeltOpt = New OPUS.UI.General.OpusRadioButton
        Me.IkkeOpt = New OPUS.UI.General.OpusRadioButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AlleOpt
        '
        Me.AlleOpt.BackColor = System.Drawing.Color.Transparent
        Me.AlleOpt.Checked = True
        Me.AlleOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.AlleOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlleOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AlleOpt.Location = New System.Drawing.Point(6, 44)
        Me.AlleOpt.Name = "AlleOpt"
        Me.AlleOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AlleOpt.Size = New System.Drawing.Size(322, 17)
        Me.AlleOpt.TabIndex = 0
        Me.AlleOpt.TabStop = True
        Me.AlleOpt.Text = "Bruk std. purregebyr/inkassogebyr for alle"
        Me.AlleOpt.UseVisualStyleBackColor = False
        '
        'EnkeltOpt
        '
        Me.EnkeltOpt.BackColor = System.Drawing.Color.Transparent
        Me.EnkeltOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnkeltOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnkeltOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnkeltOpt.Location = New System.Drawing.Point(6, 26)
        Me.EnkeltOpt.Name = "EnkeltOpt"
        Me.EnkeltOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnkeltOpt.Size = New System.Drawing.Size(322, 17)
        Me.EnkeltOpt.TabIndex = 2
        Me.EnkeltOpt.TabStop = True
        Me.EnkeltOpt.Text = "Angi purregebyr/inkassogebyr for hver enkelt"
        Me.EnkeltOpt.UseVisualStyleBackColor = False
        '
        'IkkeOpt
        '
        Me.IkkeOpt.BackColor = System.Drawing.Color.Transparent
        Me.IkkeOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.IkkeOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IkkeOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IkkeOpt.Location = New System.Drawing.Point(6, 8)
        Me.IkkeOpt.Name = "IkkeOpt"
        Me.IkkeOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IkkeOpt.Size = New System.Drawing.Size(322, 17)
        Me.IkkeOpt.TabIndex = 1
        Me.IkkeOpt.TabStop = True
        Me.IkkeOpt.Text = "Ikke bruk purregebyr/inkassogebyr"
        Me.IkkeOpt.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.AvbrytPB, OPUS.Main.Entity.AVBRYT)
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(253, 70)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.PermissionProvider.SetPermission(Me.AvbrytPB, OPUS.Main.Permission.READ)
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 4
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.OK)
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(172, 70)
        Me.OKPB.Name = "OKPB"
        Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.READ)
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 3
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'PurreGebyr
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(335, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.AlleOpt)
        Me.Controls.Add(Me.EnkeltOpt)
        Me.Controls.Add(Me.IkkeOpt)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(499, 361)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PurreGebyr"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purregebyr"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
