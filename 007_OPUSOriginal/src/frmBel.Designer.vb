<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBel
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
	Public WithEvents chkFakturerad As OPUS.UI.General.OpusCheckBox
	Public WithEvents OKPB As OPUS.UI.General.OpusButton
	Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Public WithEvents tBel As OPUS.UI.General.OpusTextBox
	Public WithEvents lbl As OPUS.UI.General.OpusLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBel))
        Me.chkFakturerad = New OPUS.UI.General.OpusCheckBox
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.tBel = New OPUS.UI.General.OpusTextBox
        Me.lbl = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkFakturerad
        '
        Me.chkFakturerad.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFakturerad.DockingControl = Nothing
        Me.chkFakturerad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFakturerad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFakturerad.Location = New System.Drawing.Point(16, 5)
        Me.chkFakturerad.Name = "chkFakturerad"
        Me.chkFakturerad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFakturerad.Size = New System.Drawing.Size(175, 17)
        Me.chkFakturerad.TabIndex = 4
        Me.chkFakturerad.Text = "Felberäknad karens"
        Me.chkFakturerad.UseVisualStyleBackColor = False
        Me.chkFakturerad.Visible = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.NONE)
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.HasAccess = True
        Me.OKPB.Location = New System.Drawing.Point(35, 58)
        Me.OKPB.Name = "OKPB"
        Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.READ)
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 3
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.AvbrytPB, OPUS.Main.Entity.NONE)
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.HasAccess = True
        Me.AvbrytPB.Location = New System.Drawing.Point(116, 58)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.PermissionProvider.SetPermission(Me.AvbrytPB, OPUS.Main.Permission.READ)
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 2
        Me.AvbrytPB.Text = "Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'tBel
        '
        Me.tBel.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tBel, True)
        Me.tBel.BackColor = System.Drawing.SystemColors.Window
        Me.tBel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tBel, OPUS.UI.General.FieldType.TEXT)
        Me.tBel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tBel.Location = New System.Drawing.Point(102, 28)
        Me.tBel.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tBel, 0)
        Me.ErrorProvider.SetMinSize(Me.tBel, 0)
        Me.tBel.Name = "tBel"
        Me.tBel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tBel.Size = New System.Drawing.Size(89, 20)
        Me.tBel.TabIndex = 1
        Me.tBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl
        '
        Me.lbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.Location = New System.Drawing.Point(16, 29)
        Me.lbl.Name = "lbl"
        Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl.Size = New System.Drawing.Size(83, 19)
        Me.lbl.TabIndex = 0
        Me.lbl.Text = "Angi beløp:"
        '
        'frmBel
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(199, 89)
        Me.Controls.Add(Me.chkFakturerad)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.tBel)
        Me.Controls.Add(Me.lbl)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(450, 479)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
