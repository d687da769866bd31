<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentViewSettings
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New OPUS.UI.General.OpusButton
        Me.btnCancel = New OPUS.UI.General.OpusButton
        Me.lblLockSelection = New OPUS.UI.General.OpusLabel
        Me.chkNotRefDate = New OPUS.UI.General.OpusCheckBox
        Me.chkShowName = New OPUS.UI.General.OpusCheckBox
        Me.chkShowDay = New OPUS.UI.General.OpusCheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.DockingControl = Nothing
        Me.btnOK.Location = New System.Drawing.Point(216, 82)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DockingControl = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(297, 82)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblLockSelection
        '
        Me.lblLockSelection.AutoSize = True
        Me.lblLockSelection.BorderColor = System.Drawing.Color.Black
        Me.lblLockSelection.BorderWidth = 1
        Me.lblLockSelection.Location = New System.Drawing.Point(13, 13)
        Me.lblLockSelection.Name = "lblLockSelection"
        Me.lblLockSelection.Size = New System.Drawing.Size(81, 13)
        Me.lblLockSelection.TabIndex = 2
        Me.lblLockSelection.Text = "Lock Selection:"
        '
        'chkNotRefDate
        '
        Me.chkNotRefDate.AutoSize = True
        Me.chkNotRefDate.DockingControl = Nothing
        Me.chkNotRefDate.Location = New System.Drawing.Point(16, 35)
        Me.chkNotRefDate.Name = "chkNotRefDate"
        Me.chkNotRefDate.Size = New System.Drawing.Size(106, 17)
        Me.chkNotRefDate.TabIndex = 3
        Me.chkNotRefDate.Text = "OpusCheckBox1"
        Me.chkNotRefDate.UseVisualStyleBackColor = True
        '
        'chkShowName
        '
        Me.chkShowName.AutoSize = True
        Me.chkShowName.DockingControl = Nothing
        Me.chkShowName.Location = New System.Drawing.Point(16, 55)
        Me.chkShowName.Name = "chkShowName"
        Me.chkShowName.Size = New System.Drawing.Size(106, 17)
        Me.chkShowName.TabIndex = 4
        Me.chkShowName.Text = "OpusCheckBox2"
        Me.chkShowName.UseVisualStyleBackColor = True
        '
        'chkShowDay
        '
        Me.chkShowDay.AutoSize = True
        Me.chkShowDay.DockingControl = Nothing
        Me.chkShowDay.Location = New System.Drawing.Point(16, 75)
        Me.chkShowDay.Name = "chkShowDay"
        Me.chkShowDay.Size = New System.Drawing.Size(106, 17)
        Me.chkShowDay.TabIndex = 5
        Me.chkShowDay.Text = "OpusCheckBox3"
        Me.chkShowDay.UseVisualStyleBackColor = True
        '
        'frmPaymentViewSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 117)
        Me.Controls.Add(Me.chkShowDay)
        Me.Controls.Add(Me.chkShowName)
        Me.Controls.Add(Me.chkNotRefDate)
        Me.Controls.Add(Me.lblLockSelection)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPaymentViewSettings"
        Me.Text = "frmPaymentViewSettings"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As OPUS.UI.General.OpusButton
    Friend WithEvents btnCancel As OPUS.UI.General.OpusButton
    Friend WithEvents lblLockSelection As OPUS.UI.General.OpusLabel
    Friend WithEvents chkNotRefDate As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkShowName As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkShowDay As OPUS.UI.General.OpusCheckBox
End Class
