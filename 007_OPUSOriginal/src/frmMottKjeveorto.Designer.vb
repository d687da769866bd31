<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMottKjeveorto
    Inherits System.Windows.Forms.Form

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
        Me.cboAddFielsToKjeveortopediskAvtale = New OPUS.UI.General.OpusCheckBox
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.SuspendLayout()
        '
        'cboAddFielsToKjeveortopediskAvtale
        '
        Me.cboAddFielsToKjeveortopediskAvtale.AutoSize = True
        Me.cboAddFielsToKjeveortopediskAvtale.DockingControl = Nothing
        Me.cboAddFielsToKjeveortopediskAvtale.Location = New System.Drawing.Point(107, 26)
        Me.cboAddFielsToKjeveortopediskAvtale.Name = "cboAddFielsToKjeveortopediskAvtale"
        Me.cboAddFielsToKjeveortopediskAvtale.Size = New System.Drawing.Size(72, 17)
        Me.cboAddFielsToKjeveortopediskAvtale.TabIndex = 7
        Me.cboAddFielsToKjeveortopediskAvtale.Text = "Add file(s)"
        Me.cboAddFielsToKjeveortopediskAvtale.UseVisualStyleBackColor = True
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(294, 26)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 6
        Me.AvbrytPB.Text = "Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(213, 26)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 5
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'frmMottKjeveorto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(381, 89)
        Me.Controls.Add(Me.cboAddFielsToKjeveortopediskAvtale)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Name = "frmMottKjeveorto"
        Me.Text = "Mottatt kjeveortopedisk avtale fra foresatt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboAddFielsToKjeveortopediskAvtale As OPUS.UI.General.OpusCheckBox
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
End Class
