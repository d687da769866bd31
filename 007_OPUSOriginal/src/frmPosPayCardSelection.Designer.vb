' frmPosPayCardSelection's designer part (the two choices, the card number and expiry
' date of a keyed card, OK and cancel).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosPayCardSelection
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents optTerminal As System.Windows.Forms.RadioButton
    Public WithEvents optManual As System.Windows.Forms.RadioButton
    Public WithEvents lblCardNumber As System.Windows.Forms.Label
    Public WithEvents txtCardNumber As System.Windows.Forms.TextBox
    Public WithEvents lblExpirationDate As System.Windows.Forms.Label
    Public WithEvents txtExpirationDate As System.Windows.Forms.TextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.optTerminal = New System.Windows.Forms.RadioButton With {.Name = "optTerminal", .Location = New System.Drawing.Point(8, 10), .Size = New System.Drawing.Size(260, 17), .Text = "Kort i terminal", .Checked = True, .TabIndex = 0}
        Me.optManual = New System.Windows.Forms.RadioButton With {.Name = "optManual", .Location = New System.Drawing.Point(8, 34), .Size = New System.Drawing.Size(260, 17), .Text = "Manuell registrering", .TabIndex = 1}
        Me.lblCardNumber = New System.Windows.Forms.Label With {.Name = "lblCardNumber", .Location = New System.Drawing.Point(24, 62), .Size = New System.Drawing.Size(100, 17), .Text = "Kortnummer"}
        Me.txtCardNumber = New System.Windows.Forms.TextBox With {.Name = "txtCardNumber", .Location = New System.Drawing.Point(128, 59), .Size = New System.Drawing.Size(140, 20), .MaxLength = 19, .Enabled = False, .TabIndex = 2}
        Me.lblExpirationDate = New System.Windows.Forms.Label With {.Name = "lblExpirationDate", .Location = New System.Drawing.Point(24, 88), .Size = New System.Drawing.Size(100, 17), .Text = "Utløp (MMÅÅ)"}
        Me.txtExpirationDate = New System.Windows.Forms.TextBox With {.Name = "txtExpirationDate", .Location = New System.Drawing.Point(128, 85), .Size = New System.Drawing.Size(60, 20), .MaxLength = 4, .Enabled = False, .TabIndex = 3}
        Me.cmdOK = New System.Windows.Forms.Button With {.Name = "cmdOK", .Location = New System.Drawing.Point(108, 116), .Size = New System.Drawing.Size(80, 23), .Text = "OK", .TabIndex = 4}
        Me.cmdCancel = New System.Windows.Forms.Button With {.Name = "cmdCancel", .Location = New System.Drawing.Point(192, 116), .Size = New System.Drawing.Size(80, 23), .Text = "Avbryt", .TabIndex = 5}
        Me.SuspendLayout()
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(280, 148)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.optTerminal, Me.optManual, Me.lblCardNumber, Me.txtCardNumber, Me.lblExpirationDate, Me.txtExpirationDate, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPosPayCardSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
End Class
