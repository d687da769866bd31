' RegBet's designer part, with what its callers need (the labels and payment-method
' options InngGiro2 hides for a payment on account, the invoice number it fills, Sweden's invoiced check box), with the
' amount, the payment date, OK and cancel.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegBet
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents lbl0 As System.Windows.Forms.Label
    Public WithEvents FaktL As System.Windows.Forms.Label
    Public WithEvents lbl1 As System.Windows.Forms.Label
    Public WithEvents BelL As System.Windows.Forms.Label
    Public WithEvents lblBelop As System.Windows.Forms.Label
    Public WithEvents txtBelop As System.Windows.Forms.TextBox
    Public WithEvents lblDato As System.Windows.Forms.Label
    Public WithEvents dtpDato As System.Windows.Forms.DateTimePicker
    Public WithEvents GiroOpt As System.Windows.Forms.RadioButton
    Public WithEvents KontantOpt As System.Windows.Forms.RadioButton
    Public WithEvents KortOpt As System.Windows.Forms.RadioButton
    Public WithEvents KKortOpt As System.Windows.Forms.RadioButton
    Public WithEvents chkFakturerad As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdAvbryt As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lbl0 = New System.Windows.Forms.Label With {.Name = "lbl0", .Location = New System.Drawing.Point(8, 12), .Size = New System.Drawing.Size(110, 17), .Text = "Faktura"}
        Me.FaktL = New System.Windows.Forms.Label With {.Name = "FaktL", .Location = New System.Drawing.Point(124, 12), .Size = New System.Drawing.Size(140, 17)}
        Me.lbl1 = New System.Windows.Forms.Label With {.Name = "lbl1", .Location = New System.Drawing.Point(8, 36), .Size = New System.Drawing.Size(110, 17), .Text = "Rest"}
        Me.BelL = New System.Windows.Forms.Label With {.Name = "BelL", .Location = New System.Drawing.Point(124, 36), .Size = New System.Drawing.Size(140, 17)}
        Me.lblBelop = New System.Windows.Forms.Label With {.Name = "lblBelop", .Location = New System.Drawing.Point(8, 62), .Size = New System.Drawing.Size(110, 17), .Text = "Beløp"}
        Me.txtBelop = New System.Windows.Forms.TextBox With {.Name = "txtBelop", .Location = New System.Drawing.Point(124, 59), .Size = New System.Drawing.Size(140, 20), .TabIndex = 0}
        Me.lblDato = New System.Windows.Forms.Label With {.Name = "lblDato", .Location = New System.Drawing.Point(8, 88), .Size = New System.Drawing.Size(110, 17), .Text = "Dato"}
        Me.dtpDato = New System.Windows.Forms.DateTimePicker With {.Name = "dtpDato", .Location = New System.Drawing.Point(124, 85), .Size = New System.Drawing.Size(140, 20), .Format = System.Windows.Forms.DateTimePickerFormat.Short, .TabIndex = 1}
        Me.GiroOpt = New System.Windows.Forms.RadioButton With {.Name = "GiroOpt", .Location = New System.Drawing.Point(8, 116), .Size = New System.Drawing.Size(64, 17), .Text = "Giro", .Checked = True, .TabIndex = 2}
        Me.KontantOpt = New System.Windows.Forms.RadioButton With {.Name = "KontantOpt", .Location = New System.Drawing.Point(76, 116), .Size = New System.Drawing.Size(64, 17), .Text = "Kontant", .TabIndex = 3}
        Me.KortOpt = New System.Windows.Forms.RadioButton With {.Name = "KortOpt", .Location = New System.Drawing.Point(144, 116), .Size = New System.Drawing.Size(64, 17), .Text = "Kort", .TabIndex = 4}
        Me.KKortOpt = New System.Windows.Forms.RadioButton With {.Name = "KKortOpt", .Location = New System.Drawing.Point(212, 116), .Size = New System.Drawing.Size(80, 17), .Text = "Kredittkort", .TabIndex = 5}
        Me.chkFakturerad = New System.Windows.Forms.CheckBox With {.Name = "chkFakturerad", .Location = New System.Drawing.Point(8, 140), .Size = New System.Drawing.Size(140, 17), .Text = "Fakturerad", .Visible = False, .TabIndex = 6}
        Me.cmdOK = New System.Windows.Forms.Button With {.Name = "cmdOK", .Location = New System.Drawing.Point(124, 168), .Size = New System.Drawing.Size(80, 23), .Text = "OK", .TabIndex = 7}
        Me.cmdAvbryt = New System.Windows.Forms.Button With {.Name = "cmdAvbryt", .Location = New System.Drawing.Point(212, 168), .Size = New System.Drawing.Size(80, 23), .Text = "Avbryt", .TabIndex = 8}
        Me.SuspendLayout()
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAvbryt
        Me.ClientSize = New System.Drawing.Size(304, 200)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbl0, Me.FaktL, Me.lbl1, Me.BelL, Me.lblBelop, Me.txtBelop, Me.lblDato, Me.dtpDato, Me.GiroOpt, Me.KontantOpt, Me.KortOpt, Me.KKortOpt, Me.chkFakturerad, Me.cmdOK, Me.cmdAvbryt})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegBet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
End Class
