' Balanse stood nowhere: its designer part written in the plainest form its callers need (InngGiro2.mEndreForfall_Click and
' frmUtskriftFakturor's due-date change, LoadType 5: the date it is handed, OK and cancel).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Balanse
#Region "Windows Form Designer generated code "
    Public WithEvents dtpDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Balanse))
        Me.dtpDate = New OPUS.UI.General.OpusDateTimePicker
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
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
        'Balanse
        '
        Me.AcceptButton = Me.OKPB
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(237, 74)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Balanse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
