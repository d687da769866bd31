' frm_VelgDiagnose's designer part, what its callers need (the diagnosis text and
' its ICD-10 code, the save-and-close button that FormType 0 shows, cancel).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_VelgDiagnose
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblDiagnose As System.Windows.Forms.Label
    Public WithEvents txtDiagnose As System.Windows.Forms.TextBox
    Public WithEvents lblICD10 As System.Windows.Forms.Label
    Public WithEvents txtICD10 As System.Windows.Forms.TextBox
    Public WithEvents cmdSaveClose As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDiagnose = New System.Windows.Forms.Label
        Me.txtDiagnose = New System.Windows.Forms.TextBox
        Me.lblICD10 = New System.Windows.Forms.Label
        Me.txtICD10 = New System.Windows.Forms.TextBox
        Me.cmdSaveClose = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDiagnose
        '
        Me.lblDiagnose.Location = New System.Drawing.Point(8, 12)
        Me.lblDiagnose.Name = "lblDiagnose"
        Me.lblDiagnose.Size = New System.Drawing.Size(80, 17)
        Me.lblDiagnose.TabIndex = 4
        Me.lblDiagnose.Text = "Diagnose"
        '
        'txtDiagnose
        '
        Me.txtDiagnose.Location = New System.Drawing.Point(96, 8)
        Me.txtDiagnose.MaxLength = 60
        Me.txtDiagnose.Name = "txtDiagnose"
        Me.txtDiagnose.Size = New System.Drawing.Size(297, 20)
        Me.txtDiagnose.TabIndex = 0
        '
        'lblICD10
        '
        Me.lblICD10.Location = New System.Drawing.Point(8, 40)
        Me.lblICD10.Name = "lblICD10"
        Me.lblICD10.Size = New System.Drawing.Size(80, 17)
        Me.lblICD10.TabIndex = 5
        Me.lblICD10.Text = "ICD10"
        '
        'txtICD10
        '
        Me.txtICD10.Location = New System.Drawing.Point(96, 36)
        Me.txtICD10.MaxLength = 20
        Me.txtICD10.Name = "txtICD10"
        Me.txtICD10.Size = New System.Drawing.Size(97, 20)
        Me.txtICD10.TabIndex = 1
        '
        'cmdSaveClose
        '
        Me.cmdSaveClose.Location = New System.Drawing.Point(256, 72)
        Me.cmdSaveClose.Name = "cmdSaveClose"
        Me.cmdSaveClose.Size = New System.Drawing.Size(65, 23)
        Me.cmdSaveClose.TabIndex = 2
        Me.cmdSaveClose.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(328, 72)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(65, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Avbryt"
        '
        'frm_VelgDiagnose
        '
        Me.AcceptButton = Me.cmdSaveClose
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(401, 103)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSaveClose)
        Me.Controls.Add(Me.txtICD10)
        Me.Controls.Add(Me.lblICD10)
        Me.Controls.Add(Me.txtDiagnose)
        Me.Controls.Add(Me.lblDiagnose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_VelgDiagnose"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Velg diagnose"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
