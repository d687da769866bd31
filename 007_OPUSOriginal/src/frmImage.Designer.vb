<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picDxImage As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picDxImage = New System.Windows.Forms.PictureBox()
        CType(Me.picDxImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picDxImage
        '
        Me.picDxImage.BackColor = System.Drawing.SystemColors.Control
        Me.picDxImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDxImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDxImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picDxImage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picDxImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDxImage.Location = New System.Drawing.Point(0, 0)
        Me.picDxImage.Name = "picDxImage"
        Me.picDxImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDxImage.Size = New System.Drawing.Size(312, 206)
        Me.picDxImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDxImage.TabIndex = 1
        Me.picDxImage.TabStop = False
        '
        'frmImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(312, 206)
        Me.Controls.Add(Me.picDxImage)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmImage"
        Me.Text = "Image"
        CType(Me.picDxImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
