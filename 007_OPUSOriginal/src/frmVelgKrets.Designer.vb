<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVelgKrets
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
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents KretsLst As System.Windows.Forms.ListBox
    Public WithEvents fraKrets As System.Windows.Forms.GroupBox
    Public WithEvents KommuneLst As System.Windows.Forms.ListBox
    Public WithEvents fraKommune As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVelgKrets))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.fraKrets = New System.Windows.Forms.GroupBox
        Me.KretsLst = New System.Windows.Forms.ListBox
        Me.fraKommune = New System.Windows.Forms.GroupBox
        Me.KommuneLst = New System.Windows.Forms.ListBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraKrets.SuspendLayout()
        Me.fraKommune.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.PermissionProvider.SetEntity(Me.cmdOK, CType(0, OPUS.Main.Entity))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(368, 296)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, CType(0, OPUS.Main.Permission))
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(65, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PermissionProvider.SetEntity(Me.cmdCancel, CType(0, OPUS.Main.Entity))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(440, 296)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(Me.cmdCancel, CType(0, OPUS.Main.Permission))
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'fraKrets
        '
        Me.fraKrets.BackColor = System.Drawing.Color.Transparent
        Me.fraKrets.Controls.Add(Me.KretsLst)
        Me.fraKrets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraKrets.Location = New System.Drawing.Point(208, 8)
        Me.fraKrets.Name = "fraKrets"
        Me.fraKrets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKrets.Size = New System.Drawing.Size(297, 281)
        Me.fraKrets.TabIndex = 5
        Me.fraKrets.TabStop = False
        Me.fraKrets.Text = "Kretser"
        '
        'KretsLst
        '
        Me.KretsLst.BackColor = System.Drawing.SystemColors.Window
        Me.KretsLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.KretsLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KretsLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KretsLst.ItemHeight = 14
        Me.KretsLst.Location = New System.Drawing.Point(8, 16)
        Me.KretsLst.Name = "KretsLst"
        Me.KretsLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KretsLst.Size = New System.Drawing.Size(281, 256)
        Me.KretsLst.TabIndex = 1
        '
        'fraKommune
        '
        Me.fraKommune.BackColor = System.Drawing.Color.Transparent
        Me.fraKommune.Controls.Add(Me.KommuneLst)
        Me.fraKommune.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraKommune.Location = New System.Drawing.Point(8, 8)
        Me.fraKommune.Name = "fraKommune"
        Me.fraKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKommune.Size = New System.Drawing.Size(193, 281)
        Me.fraKommune.TabIndex = 4
        Me.fraKommune.TabStop = False
        Me.fraKommune.Text = "Kommuner"
        '
        'KommuneLst
        '
        Me.KommuneLst.BackColor = System.Drawing.SystemColors.Window
        Me.KommuneLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.KommuneLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KommuneLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KommuneLst.ItemHeight = 14
        Me.KommuneLst.Location = New System.Drawing.Point(8, 16)
        Me.KommuneLst.Name = "KommuneLst"
        Me.KommuneLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KommuneLst.Size = New System.Drawing.Size(177, 256)
        Me.KommuneLst.TabIndex = 0
        '
        'frmVelgKrets
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(516, 331)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraKrets)
        Me.Controls.Add(Me.fraKommune)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVelgKrets"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Velg krets"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraKrets.ResumeLayout(False)
        Me.fraKommune.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
