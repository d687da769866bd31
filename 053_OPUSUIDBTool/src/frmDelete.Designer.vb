Partial Class frmDelete
#Region "Windows Form Designer generated code "
    Private WithEvents cmdClose As OPUS.UI.General.OpusButton
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
            _bOpusDatabaseTool = Nothing
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private WithEvents cmdDelete As OPUS.UI.General.OpusButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDelete))
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdDelete = New OPUS.UI.General.OpusButton()
        Me.lblDatabases = New System.Windows.Forms.Label()
        Me.lstDatabases = New System.Windows.Forms.ListBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.DockingControl = Nothing
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Image = Global.OPUS.UI.DBTool.My.Resources.Resources.Delete
        Me.cmdDelete.Location = New System.Drawing.Point(189, 193)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(32, 23)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'lblDatabases
        '
        Me.lblDatabases.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabases.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabases.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabases.Location = New System.Drawing.Point(12, 9)
        Me.lblDatabases.Name = "lblDatabases"
        Me.lblDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabases.Size = New System.Drawing.Size(97, 19)
        Me.lblDatabases.TabIndex = 0
        Me.lblDatabases.Text = "Databases:"
        '
        'lstDatabases
        '
        Me.lstDatabases.BackColor = System.Drawing.SystemColors.Window
        Me.lstDatabases.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDatabases.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDatabases.Location = New System.Drawing.Point(12, 31)
        Me.lstDatabases.Name = "lstDatabases"
        Me.lstDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDatabases.Size = New System.Drawing.Size(300, 134)
        Me.lstDatabases.TabIndex = 1
        '
        'frmDelete
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(324, 228)
        Me.Controls.Add(Me.lstDatabases)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblDatabases)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDelete"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Delete database"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblDatabases As System.Windows.Forms.Label
    Private WithEvents lstDatabases As System.Windows.Forms.ListBox
#End Region
End Class
