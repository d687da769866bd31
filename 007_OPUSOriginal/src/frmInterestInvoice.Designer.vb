' frmInterestInvoice's designer part (the interest lines, their total, invoice and
' cancel).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInterestInvoice
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents grdLinjer As System.Windows.Forms.DataGridView
    Public WithEvents lbl As System.Windows.Forms.Label
    Public WithEvents lBel As System.Windows.Forms.Label
    Public WithEvents pbOK As System.Windows.Forms.Button
    Public WithEvents AvbrytPB As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grdLinjer = New System.Windows.Forms.DataGridView With {.Name = "grdLinjer", .Location = New System.Drawing.Point(8, 8), .Size = New System.Drawing.Size(460, 160), .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill}
        Me.lbl = New System.Windows.Forms.Label With {.Name = "lbl", .Location = New System.Drawing.Point(8, 178), .Size = New System.Drawing.Size(60, 17), .Text = "Sum"}
        Me.lBel = New System.Windows.Forms.Label With {.Name = "lBel", .Location = New System.Drawing.Point(72, 178), .Size = New System.Drawing.Size(100, 17), .Text = "0,00", .TextAlign = System.Drawing.ContentAlignment.MiddleRight}
        Me.pbOK = New System.Windows.Forms.Button With {.Name = "pbOK", .Location = New System.Drawing.Point(300, 174), .Size = New System.Drawing.Size(80, 23), .Text = "Fakturer", .TabIndex = 0}
        Me.AvbrytPB = New System.Windows.Forms.Button With {.Name = "AvbrytPB", .Location = New System.Drawing.Point(388, 174), .Size = New System.Drawing.Size(80, 23), .Text = "Avbryt", .TabIndex = 1}
        CType(Me.grdLinjer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(476, 206)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grdLinjer, Me.lbl, Me.lBel, Me.pbOK, Me.AvbrytPB})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInterestInvoice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.grdLinjer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
