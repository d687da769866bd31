Partial Class frmDetachAttach
#Region "Windows Form Designer generated code"
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
            _bOpusDatabaseTool = Nothing
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Private WithEvents cmdClose As General.OpusButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetachAttach))
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.cmdDetach = New OPUS.UI.General.OpusButton()
        Me.cmdAttach = New OPUS.UI.General.OpusButton()
        Me.lstDatabases = New System.Windows.Forms.ListBox()
        Me.lblDatabases = New System.Windows.Forms.Label()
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
        Me.cmdClose.Location = New System.Drawing.Point(228, 193)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(84, 23)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdDetach
        '
        Me.cmdDetach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetach.BackColor = System.Drawing.Color.Transparent
        Me.cmdDetach.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDetach.DockingControl = Nothing
        Me.cmdDetach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDetach.Location = New System.Drawing.Point(48, 193)
        Me.cmdDetach.Name = "cmdDetach"
        Me.cmdDetach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDetach.Size = New System.Drawing.Size(84, 23)
        Me.cmdDetach.TabIndex = 2
        Me.cmdDetach.Text = "&Detach"
        Me.cmdDetach.UseVisualStyleBackColor = False
        '
        'cmdAttach
        '
        Me.cmdAttach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAttach.BackColor = System.Drawing.Color.Transparent
        Me.cmdAttach.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAttach.DockingControl = Nothing
        Me.cmdAttach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAttach.Location = New System.Drawing.Point(138, 193)
        Me.cmdAttach.Name = "cmdAttach"
        Me.cmdAttach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAttach.Size = New System.Drawing.Size(84, 23)
        Me.cmdAttach.TabIndex = 3
        Me.cmdAttach.Text = "&Attach"
        Me.cmdAttach.UseVisualStyleBackColor = False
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
        'frmDetachAttach
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(324, 228)
        Me.Controls.Add(Me.lblDatabases)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDetach)
        Me.Controls.Add(Me.cmdAttach)
        Me.Controls.Add(Me.lstDatabases)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetachAttach"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Detach / Attach"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private openFileDialog As System.Windows.Forms.OpenFileDialog
    Private saveFileDialog As System.Windows.Forms.SaveFileDialog
    Private WithEvents cmdDetach As General.OpusButton
    Private WithEvents cmdAttach As General.OpusButton
    Private WithEvents lstDatabases As System.Windows.Forms.ListBox
    Private WithEvents lblDatabases As System.Windows.Forms.Label
#End Region
End Class
