Partial Class ctlDxPreview
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlPictures As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlPictures = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'pnlPictures
        '
        Me.pnlPictures.AutoScroll = True
        Me.pnlPictures.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlPictures.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPictures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPictures.Location = New System.Drawing.Point(1, 1)
        Me.pnlPictures.Name = "pnlPictures"
        Me.pnlPictures.Size = New System.Drawing.Size(530, 218)
        Me.pnlPictures.TabIndex = 0
        '
        'ctlDxPreview
        '
        Me.Controls.Add(Me.pnlPictures)
        Me.Name = "ctlDxPreview"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(532, 220)
        Me.ResumeLayout(False)

    End Sub

End Class
