<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmChangeTechnicianAmount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeTechnicianAmount))
        Me.lblTechnicianAmount = New OPUS.UI.General.OpusLabel()
        Me.txtTechnicianAmount = New OPUS.UI.General.OpusTextBox()
        Me.btnOk = New OPUS.UI.General.OpusButton()
        Me.lblFullAmount = New OPUS.UI.General.OpusLabel()
        Me.txtFullAmount = New OPUS.UI.General.OpusTextBox()
        Me.btnCancel = New OPUS.UI.General.OpusButton()
        Me.txtUserMessage = New OPUS.UI.General.OpusTextBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTechnicianAmount
        '
        Me.lblTechnicianAmount.AutoSize = True
        Me.lblTechnicianAmount.BorderColor = System.Drawing.Color.Black
        Me.lblTechnicianAmount.BorderWidth = 1
        Me.lblTechnicianAmount.Location = New System.Drawing.Point(16, 18)
        Me.lblTechnicianAmount.Name = "lblTechnicianAmount"
        Me.lblTechnicianAmount.Size = New System.Drawing.Size(139, 13)
        Me.lblTechnicianAmount.TabIndex = 0
        Me.lblTechnicianAmount.Text = "Of which technician amount"
        '
        'txtTechnicianAmount
        '
        Me.txtTechnicianAmount.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTechnicianAmount, True)
        Me.ErrorProvider.SetFieldType(Me.txtTechnicianAmount, OPUS.UI.General.FieldType.eNumber)
        Me.txtTechnicianAmount.Location = New System.Drawing.Point(164, 15)
        Me.ErrorProvider.SetMaxSize(Me.txtTechnicianAmount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTechnicianAmount, 0)
        Me.txtTechnicianAmount.Name = "txtTechnicianAmount"
        Me.txtTechnicianAmount.Size = New System.Drawing.Size(91, 20)
        Me.txtTechnicianAmount.TabIndex = 1
        '
        'btnOk
        '
        Me.btnOk.DockingControl = Nothing
        Me.btnOk.Location = New System.Drawing.Point(89, 92)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblFullAmount
        '
        Me.lblFullAmount.AutoSize = True
        Me.lblFullAmount.BorderColor = System.Drawing.Color.Black
        Me.lblFullAmount.BorderWidth = 1
        Me.lblFullAmount.Location = New System.Drawing.Point(16, 50)
        Me.lblFullAmount.Name = "lblFullAmount"
        Me.lblFullAmount.Size = New System.Drawing.Size(43, 13)
        Me.lblFullAmount.TabIndex = 3
        Me.lblFullAmount.Text = "Amount"
        '
        'txtFullAmount
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtFullAmount, True)
        Me.txtFullAmount.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtFullAmount, OPUS.UI.General.FieldType.eNumber)
        Me.txtFullAmount.Location = New System.Drawing.Point(164, 47)
        Me.ErrorProvider.SetMaxSize(Me.txtFullAmount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtFullAmount, 0)
        Me.txtFullAmount.Name = "txtFullAmount"
        Me.txtFullAmount.Size = New System.Drawing.Size(91, 20)
        Me.txtFullAmount.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DockingControl = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(180, 92)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtUserMessage
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtUserMessage, True)
        Me.ErrorProvider.SetFieldType(Me.txtUserMessage, OPUS.UI.General.FieldType.eNumber)
        Me.txtUserMessage.ForeColor = System.Drawing.Color.Red
        Me.txtUserMessage.Location = New System.Drawing.Point(5, 5)
        Me.ErrorProvider.SetMaxSize(Me.txtUserMessage, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUserMessage, 0)
        Me.txtUserMessage.Multiline = True
        Me.txtUserMessage.Name = "txtUserMessage"
        Me.txtUserMessage.Size = New System.Drawing.Size(264, 80)
        Me.txtUserMessage.TabIndex = 6
        Me.txtUserMessage.Text = resources.GetString("txtUserMessage.Text")
        '
        'frmChangeTechnicianAmount
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(275, 129)
        Me.Controls.Add(Me.txtUserMessage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtFullAmount)
        Me.Controls.Add(Me.lblFullAmount)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtTechnicianAmount)
        Me.Controls.Add(Me.lblTechnicianAmount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeTechnicianAmount"
        Me.ShowIcon = False
        Me.Text = "Change Technician Amount"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTechnicianAmount As OPUS.UI.General.OpusLabel
    Friend WithEvents txtTechnicianAmount As OPUS.UI.General.OpusTextBox
    Friend WithEvents btnOk As OPUS.UI.General.OpusButton
    Friend WithEvents lblFullAmount As OPUS.UI.General.OpusLabel
    Friend WithEvents txtFullAmount As OPUS.UI.General.OpusTextBox
    Friend WithEvents btnCancel As OPUS.UI.General.OpusButton
    Friend WithEvents txtUserMessage As OPUS.UI.General.OpusTextBox
End Class
