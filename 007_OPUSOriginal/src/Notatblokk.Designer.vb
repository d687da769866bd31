<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Notatblokk
#Region "Windows Form Designer generated code "
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Notatblokk))
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.cmdSave = New OPUS.UI.General.OpusButton
        Me.MemoT = New OPUS.UI.General.OpusTextBox
        Me.cmdDelete = New OPUS.UI.General.OpusButton
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.chkPopupNotes = New OPUS.UI.General.OpusCheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdCancel, CType(0, OPUS.Main.Entity))
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(378, 203)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(Me.cmdCancel, CType(0, OPUS.Main.Permission))
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 32)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdSave, CType(0, OPUS.Main.Entity))
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = My.Resources.Resources.Save
        Me.cmdSave.Location = New System.Drawing.Point(225, 203)
        Me.cmdSave.Name = "cmdSave"
        Me.PermissionProvider.SetPermission(Me.cmdSave, CType(0, OPUS.Main.Permission))
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(30, 32)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'MemoT
        '
        Me.MemoT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.MemoT, True)
        Me.MemoT.BackColor = System.Drawing.SystemColors.Window
        Me.MemoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.MemoT, OPUS.UI.General.FieldType.String)
        Me.MemoT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MemoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MemoT.Location = New System.Drawing.Point(8, 12)
        Me.MemoT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.MemoT, 0)
        Me.ErrorProvider.SetMinSize(Me.MemoT, 0)
        Me.MemoT.Multiline = True
        Me.MemoT.Name = "MemoT"
        Me.MemoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MemoT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MemoT.Size = New System.Drawing.Size(447, 186)
        Me.MemoT.TabIndex = 0
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdDelete, CType(0, OPUS.Main.Entity))
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDelete.Location = New System.Drawing.Point(259, 203)
        Me.cmdDelete.Name = "cmdDelete"
        Me.PermissionProvider.SetPermission(Me.cmdDelete, CType(0, OPUS.Main.Permission))
        Me.cmdDelete.Size = New System.Drawing.Size(32, 32)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdOK, CType(0, OPUS.Main.Entity))
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(297, 203)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, CType(0, OPUS.Main.Permission))
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 32)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'chkPopupNotes
        '
        Me.chkPopupNotes.DockingControl = Nothing
        Me.chkPopupNotes.Location = New System.Drawing.Point(8, 205)
        Me.chkPopupNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPopupNotes.Name = "chkPopupNotes"
        Me.chkPopupNotes.Size = New System.Drawing.Size(210, 30)
        Me.chkPopupNotes.TabIndex = 5
        Me.chkPopupNotes.Text = "Open notes when select patient"
        Me.chkPopupNotes.UseVisualStyleBackColor = True
        '
        'Notatblokk
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(465, 240)
        Me.Controls.Add(Me.chkPopupNotes)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.MemoT)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(136, 134)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Notatblokk"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Notes"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents MemoT As OPUS.UI.General.OpusTextBox
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents cmdSave As OPUS.UI.General.OpusButton
    Friend WithEvents cmdDelete As OPUS.UI.General.OpusButton
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Friend WithEvents chkPopupNotes As OPUS.UI.General.OpusCheckBox
#End Region 
End Class
