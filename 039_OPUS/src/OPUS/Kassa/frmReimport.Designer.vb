Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReimport
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtCostCenter As System.Windows.Forms.TextBox
    Public WithEvents txtNamn As System.Windows.Forms.TextBox
    Public WithEvents cmdStarta As OPUS.UI.General.OpusButton
    Public WithEvents cmdAvbryt As OPUS.UI.General.OpusButton
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblAnsvar As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.txtCostCenter = New System.Windows.Forms.TextBox
        Me.txtNamn = New System.Windows.Forms.TextBox
        Me.cmdStarta = New OPUS.UI.General.OpusButton
        Me.cmdAvbryt = New OPUS.UI.General.OpusButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblAnsvar = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SSDateComboTom = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.SSDateComboFrom = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCostCenter
        '
        Me.txtCostCenter.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtCostCenter, True)
        Me.txtCostCenter.BackColor = System.Drawing.SystemColors.Window
        Me.txtCostCenter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCostCenter.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtCostCenter, OPUS.UI.General.FieldType.Text)
        Me.txtCostCenter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCostCenter.Location = New System.Drawing.Point(108, 12)
        Me.txtCostCenter.MaxLength = 10
        Me.ErrorProvider.SetMaxSize(Me.txtCostCenter, 0)
        Me.ErrorProvider.SetMinSize(Me.txtCostCenter, 0)
        Me.txtCostCenter.Name = "txtCostCenter"
        Me.txtCostCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCostCenter.Size = New System.Drawing.Size(90, 20)
        Me.txtCostCenter.TabIndex = 7
        '
        'txtNamn
        '
        Me.txtNamn.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtNamn, True)
        Me.txtNamn.BackColor = System.Drawing.SystemColors.Window
        Me.txtNamn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNamn.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtNamn, OPUS.UI.General.FieldType.Text)
        Me.txtNamn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNamn.Location = New System.Drawing.Point(108, 48)
        Me.txtNamn.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtNamn, 0)
        Me.ErrorProvider.SetMinSize(Me.txtNamn, 0)
        Me.txtNamn.Name = "txtNamn"
        Me.txtNamn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNamn.Size = New System.Drawing.Size(377, 20)
        Me.txtNamn.TabIndex = 6
        '
        'cmdStarta
        '
        Me.cmdStarta.BackColor = System.Drawing.Color.Transparent
        Me.cmdStarta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStarta.DockingControl = Nothing
        Me.cmdStarta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStarta.Location = New System.Drawing.Point(326, 235)
        Me.cmdStarta.Name = "cmdStarta"
        Me.cmdStarta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStarta.Size = New System.Drawing.Size(81, 25)
        Me.cmdStarta.TabIndex = 1
        Me.cmdStarta.Text = "&Starta"
        Me.cmdStarta.UseVisualStyleBackColor = False
        '
        'cmdAvbryt
        '
        Me.cmdAvbryt.BackColor = System.Drawing.Color.Transparent
        Me.cmdAvbryt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAvbryt.DockingControl = Nothing
        Me.cmdAvbryt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAvbryt.Location = New System.Drawing.Point(413, 235)
        Me.cmdAvbryt.Name = "cmdAvbryt"
        Me.cmdAvbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAvbryt.Size = New System.Drawing.Size(73, 25)
        Me.cmdAvbryt.TabIndex = 0
        Me.cmdAvbryt.Text = "S&täng"
        Me.cmdAvbryt.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(12, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(65, 17)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Datum from"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(12, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(65, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Datum tom"
        '
        'lblAnsvar
        '
        Me.lblAnsvar.BackColor = System.Drawing.Color.Transparent
        Me.lblAnsvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnsvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnsvar.Location = New System.Drawing.Point(12, 16)
        Me.lblAnsvar.Name = "lblAnsvar"
        Me.lblAnsvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnsvar.Size = New System.Drawing.Size(93, 13)
        Me.lblAnsvar.TabIndex = 9
        Me.lblAnsvar.Text = "Kostnadsställe"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Namn"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Totalt"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Aktuell post"
        '
        'SSDateComboTom
        '
        Me.SSDateComboTom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SSDateComboTom.Location = New System.Drawing.Point(108, 121)
        Me.SSDateComboTom.Name = "SSDateComboTom"
        Me.SSDateComboTom.Size = New System.Drawing.Size(97, 20)
        Me.SSDateComboTom.TabIndex = 23
        Me.SSDateComboTom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
        '
        'SSDateComboFrom
        '
        Me.SSDateComboFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SSDateComboFrom.Location = New System.Drawing.Point(108, 88)
        Me.SSDateComboFrom.Name = "SSDateComboFrom"
        Me.SSDateComboFrom.Size = New System.Drawing.Size(97, 20)
        Me.SSDateComboFrom.TabIndex = 22
        Me.SSDateComboFrom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(108, 196)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(222, 21)
        Me.ProgressBar2.TabIndex = 25
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(108, 160)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(222, 20)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 24
        '
        'frmReimport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(498, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.SSDateComboTom)
        Me.Controls.Add(Me.SSDateComboFrom)
        Me.Controls.Add(Me.txtCostCenter)
        Me.Controls.Add(Me.txtNamn)
        Me.Controls.Add(Me.cmdStarta)
        Me.Controls.Add(Me.cmdAvbryt)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblAnsvar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmReimport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Återimport från Opus"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSDateComboTom As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents SSDateComboFrom As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
End Namespace
