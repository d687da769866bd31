<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeeth
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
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
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Teeth1 As Teeth
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeeth))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Teeth1 = New Teeth
        Me.SuspendLayout()
        '
        'Teeth1
        '
        Me.Teeth1.BackColor = System.Drawing.Color.White
        Me.Teeth1.Location = New System.Drawing.Point(2, 8)
        Me.Teeth1.Name = "Teeth1"
        Me.Teeth1.Size = New System.Drawing.Size(679, 179)
        Me.Teeth1.TabIndex = 0
        '
        'frmTeeth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(686, 189)
        Me.Controls.Add(Me.Teeth1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTeeth"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Teeth"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
