' Balanse's designer part, with what its callers need (InngGiro2.mEndreForfall_Click and
' frmUtskriftFakturor's due-date change, LoadType 5: the date it is handed, OK and cancel); the initial balances
' (Service.OpenInitialBalance, Balanse.InitialBalance.vb) add the amount and the caregiver it comes from.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Balanse
#Region "Windows Form Designer generated code "
    Public WithEvents dtpDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents lblBelop As System.Windows.Forms.Label
    Public WithEvents txtBelop As System.Windows.Forms.TextBox
    Public WithEvents lblFran As System.Windows.Forms.Label
    Public WithEvents txtFran As System.Windows.Forms.TextBox

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Balanse))
        Me.dtpDate = New OPUS.UI.General.OpusDateTimePicker
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.lblBelop = New System.Windows.Forms.Label
        Me.txtBelop = New System.Windows.Forms.TextBox
        Me.lblFran = New System.Windows.Forms.Label
        Me.txtFran = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDate.Location = New System.Drawing.Point(12, 12)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpDate.TabIndex = 0
        '
        'OKPB
        '
        Me.OKPB.Location = New System.Drawing.Point(150, 10)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 1
        Me.OKPB.Text = "OK"
        '
        'AvbrytPB
        '
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.Location = New System.Drawing.Point(150, 39)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 2
        Me.AvbrytPB.Text = "Avbryt"
        '
        'lblBelop, txtBelop, lblFran, txtFran (the initial balances only)
        '
        Me.lblBelop.Location = New System.Drawing.Point(12, 42)
        Me.lblBelop.Name = "lblBelop"
        Me.lblBelop.Size = New System.Drawing.Size(50, 20)
        Me.lblBelop.Text = "Belopp"
        Me.lblBelop.Visible = False
        Me.txtBelop.Location = New System.Drawing.Point(62, 40)
        Me.txtBelop.Name = "txtBelop"
        Me.txtBelop.Size = New System.Drawing.Size(70, 20)
        Me.txtBelop.TabIndex = 3
        Me.txtBelop.Visible = False
        Me.lblFran.Location = New System.Drawing.Point(12, 72)
        Me.lblFran.Name = "lblFran"
        Me.lblFran.Size = New System.Drawing.Size(50, 20)
        Me.lblFran.Text = "Från"
        Me.lblFran.Visible = False
        Me.txtFran.Location = New System.Drawing.Point(62, 70)
        Me.txtFran.Name = "txtFran"
        Me.txtFran.Size = New System.Drawing.Size(163, 20)
        Me.txtFran.TabIndex = 4
        Me.txtFran.Visible = False
        '
        'Balanse
        '
        Me.AcceptButton = Me.OKPB
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(237, 74)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.lblBelop)
        Me.Controls.Add(Me.txtBelop)
        Me.Controls.Add(Me.lblFran)
        Me.Controls.Add(Me.txtFran)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Balanse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
