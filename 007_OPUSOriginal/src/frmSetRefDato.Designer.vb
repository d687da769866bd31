Imports OPUS.UI.General

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRefDato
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
        Me.cmdOk = New OPUS.UI.General.OpusButton
        Me.dtpNullable = New OPUS.UI.General.OpusDateTimePickerNullable
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.DockingControl = Nothing
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(133, 10)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(79, 20)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'dtpNullable
        '
        Me.dtpNullable.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNullable.Location = New System.Drawing.Point(9, 10)
        Me.dtpNullable.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.dtpNullable.Name = "dtpNullable"
        Me.dtpNullable.Size = New System.Drawing.Size(98, 20)
        Me.dtpNullable.TabIndex = 2
        Me.dtpNullable.Value = New Date(2026, 1, 23, 14, 52, 11, 329)
        '
        'frmSetRefDato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(223, 40)
        Me.Controls.Add(Me.dtpNullable)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRefDato"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSetRefDato"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOk As OPUS.UI.General.OpusButton
    Friend WithEvents dtpNullable As OPUS.UI.General.OpusDateTimePickerNullable
End Class
