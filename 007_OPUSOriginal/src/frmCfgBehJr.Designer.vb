<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCfgBehJr
#Region "Windows Form Designer generated code "
	Public Sub New() 
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.Translate()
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
	Public WithEvents chkToothSystem As OPUS.UI.General.OpusCheckBox
	Public WithEvents OKPB As OPUS.UI.General.OpusButton
	Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Public WithEvents chkUseOwnText As OPUS.UI.General.OpusCheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCfgBehJr))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkToothSystem = New OPUS.UI.General.OpusCheckBox()
        Me.OKPB = New OPUS.UI.General.OpusButton()
        Me.AvbrytPB = New OPUS.UI.General.OpusButton()
        Me.chkUseOwnText = New OPUS.UI.General.OpusCheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkToothSystem
        '
        Me.chkToothSystem.Checked = True
        Me.chkToothSystem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToothSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkToothSystem.DockingControl = Nothing
        Me.chkToothSystem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkToothSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkToothSystem.Location = New System.Drawing.Point(10, 28)
        Me.chkToothSystem.Name = "chkToothSystem"
        Me.chkToothSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkToothSystem.Size = New System.Drawing.Size(347, 21)
        Me.chkToothSystem.TabIndex = 1
        Me.chkToothSystem.Text = "Använd internationell tandnummervisning"
        Me.chkToothSystem.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(201, 75)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 2
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(282, 75)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 3
        Me.AvbrytPB.Text = "Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'chkUseOwnText
        '
        Me.chkUseOwnText.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseOwnText.DockingControl = Nothing
        Me.chkUseOwnText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseOwnText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOwnText.Location = New System.Drawing.Point(10, 8)
        Me.chkUseOwnText.Name = "chkUseOwnText"
        Me.chkUseOwnText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseOwnText.Size = New System.Drawing.Size(347, 21)
        Me.chkUseOwnText.TabIndex = 0
        Me.chkUseOwnText.Text = "Bruk 'Egen takst' som standard"
        Me.chkUseOwnText.UseVisualStyleBackColor = False
        '
        'frmCfgBehJr
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(369, 107)
        Me.Controls.Add(Me.chkToothSystem)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.chkUseOwnText)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCfgBehJr"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Behandleroppsett for journal"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
