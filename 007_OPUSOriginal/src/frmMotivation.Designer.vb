<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotivation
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
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.txtMotivation = New OPUS.UI.General.OpusTextBox
        Me.lblCharCount = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(428, 195)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&Spara"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtMotivation
        '
        Me.txtMotivation.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtMotivation, True)
        Me.txtMotivation.BackColor = System.Drawing.SystemColors.Window
        Me.txtMotivation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtMotivation, OPUS.UI.General.FieldType.String)
        Me.txtMotivation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMotivation.Location = New System.Drawing.Point(12, 12)
        Me.txtMotivation.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtMotivation, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMotivation, 0)
        Me.txtMotivation.Multiline = True
        Me.txtMotivation.Name = "txtMotivation"
        Me.txtMotivation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMotivation.Size = New System.Drawing.Size(491, 177)
        Me.txtMotivation.TabIndex = 7
        '
        'lblCharCount
        '
        Me.lblCharCount.AutoSize = True
        Me.lblCharCount.BorderColor = System.Drawing.Color.Black
        Me.lblCharCount.BorderWidth = 1
        Me.lblCharCount.Location = New System.Drawing.Point(12, 199)
        Me.lblCharCount.Name = "lblCharCount"
        Me.lblCharCount.Size = New System.Drawing.Size(36, 13)
        Me.lblCharCount.TabIndex = 9
        Me.lblCharCount.Text = "0/100"
        '
        'frmMotivation
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 226)
        Me.Controls.Add(Me.lblCharCount)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtMotivation)
        Me.Name = "frmMotivation"
        Me.Text = "frmMotivation"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Public WithEvents txtMotivation As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblCharCount As OPUS.UI.General.OpusLabel
End Class
