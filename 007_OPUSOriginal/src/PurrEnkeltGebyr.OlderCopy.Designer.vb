Option Strict On
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Main
Partial Friend Class PurrEnkeltGebyr
    Inherits frmBase
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.tGebyr = New OPUS.UI.General.OpusTextBox
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.lNavn = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.FakturaL = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tGebyr
        '
        Me.tGebyr.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tGebyr, True)
        Me.tGebyr.BackColor = System.Drawing.SystemColors.Window
        Me.tGebyr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tGebyr, OPUS.UI.General.FieldType.StringField)
        Me.tGebyr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tGebyr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tGebyr.Location = New System.Drawing.Point(85, 60)
        Me.tGebyr.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me.tGebyr, 0)
        Me.ErrorProvider.SetMinSize(Me.tGebyr, 0)
        Me.tGebyr.Multiline = True
        Me.tGebyr.Name = "tGebyr"
        Me.tGebyr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tGebyr.Size = New System.Drawing.Size(41, 19)
        Me.tGebyr.TabIndex = 0
        Me.tGebyr.Text = "25" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.tGebyr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.SystemColors.Control
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.None)
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(187, 59)
        Me.OKPB.Name = "OKPB"
        Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.None)
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 1
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'lNavn
        '
        Me.lNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lNavn.Location = New System.Drawing.Point(8, 20)
        Me.lNavn.Name = "lNavn"
        Me.lNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lNavn.Size = New System.Drawing.Size(254, 31)
        Me.lNavn.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(58, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(25, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Kr"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FakturaL
        '
        Me.FakturaL.Cursor = System.Windows.Forms.Cursors.Default
        Me.FakturaL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FakturaL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FakturaL.Location = New System.Drawing.Point(8, 3)
        Me.FakturaL.Name = "FakturaL"
        Me.FakturaL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FakturaL.Size = New System.Drawing.Size(169, 17)
        Me.FakturaL.TabIndex = 0
        Me.FakturaL.Text = "Faktura"
        '
        'PurrEnkeltGebyr
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(273, 91)
        Me.ControlBox = False
        Me.Controls.Add(Me.tGebyr)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.lNavn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FakturaL)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(230, 156)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PurrEnkeltGebyr"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purregebyr"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
