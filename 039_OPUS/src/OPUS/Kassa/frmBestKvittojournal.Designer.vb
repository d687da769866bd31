Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBestKvittojournal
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStang As OPUS.UI.General.OpusButton
    Public WithEvents cmdSkrivut As OPUS.UI.General.OpusButton
    Public WithEvents cmdForhandsgranska As OPUS.UI.General.OpusButton
    Public WithEvents lblDatumTom As System.Windows.Forms.Label
    Public WithEvents lblDatumfrom As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdStang = New OPUS.UI.General.OpusButton()
        Me.cmdSkrivut = New OPUS.UI.General.OpusButton()
        Me.cmdForhandsgranska = New OPUS.UI.General.OpusButton()
        Me.lblDatumTom = New System.Windows.Forms.Label()
        Me.lblDatumfrom = New System.Windows.Forms.Label()
        Me.SSDateComboTom = New OPUS.UI.General.OpusDateTimePickerNullable()
        Me.SSDateComboFrom = New OPUS.UI.General.OpusDateTimePickerNullable()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdStang
        '
        Me.cmdStang.BackColor = System.Drawing.Color.Transparent
        Me.cmdStang.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStang.DockingControl = Nothing
        Me.cmdStang.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStang.Location = New System.Drawing.Point(314, 223)
        Me.cmdStang.Name = "cmdStang"
        Me.cmdStang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStang.Size = New System.Drawing.Size(73, 25)
        Me.cmdStang.TabIndex = 2
        Me.cmdStang.Text = "S&täng"
        Me.cmdStang.UseVisualStyleBackColor = False
        '
        'cmdSkrivut
        '
        Me.cmdSkrivut.BackColor = System.Drawing.Color.Transparent
        Me.cmdSkrivut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSkrivut.DockingControl = Nothing
        Me.cmdSkrivut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSkrivut.Location = New System.Drawing.Point(114, 224)
        Me.cmdSkrivut.Name = "cmdSkrivut"
        Me.cmdSkrivut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSkrivut.Size = New System.Drawing.Size(73, 25)
        Me.cmdSkrivut.TabIndex = 1
        Me.cmdSkrivut.Text = "&Skriv ut"
        Me.cmdSkrivut.UseVisualStyleBackColor = False
        '
        'cmdForhandsgranska
        '
        Me.cmdForhandsgranska.BackColor = System.Drawing.Color.Transparent
        Me.cmdForhandsgranska.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdForhandsgranska.DockingControl = Nothing
        Me.cmdForhandsgranska.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdForhandsgranska.Location = New System.Drawing.Point(8, 224)
        Me.cmdForhandsgranska.Name = "cmdForhandsgranska"
        Me.cmdForhandsgranska.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdForhandsgranska.Size = New System.Drawing.Size(100, 25)
        Me.cmdForhandsgranska.TabIndex = 0
        Me.cmdForhandsgranska.Text = "&Förhandsgranska"
        Me.cmdForhandsgranska.UseVisualStyleBackColor = False
        '
        'lblDatumTom
        '
        Me.lblDatumTom.BackColor = System.Drawing.Color.Transparent
        Me.lblDatumTom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatumTom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatumTom.Location = New System.Drawing.Point(208, 32)
        Me.lblDatumTom.Name = "lblDatumTom"
        Me.lblDatumTom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatumTom.Size = New System.Drawing.Size(65, 25)
        Me.lblDatumTom.TabIndex = 4
        Me.lblDatumTom.Text = "Datum tom"
        '
        'lblDatumfrom
        '
        Me.lblDatumfrom.BackColor = System.Drawing.Color.Transparent
        Me.lblDatumfrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatumfrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatumfrom.Location = New System.Drawing.Point(8, 32)
        Me.lblDatumfrom.Name = "lblDatumfrom"
        Me.lblDatumfrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatumfrom.Size = New System.Drawing.Size(65, 25)
        Me.lblDatumfrom.TabIndex = 3
        Me.lblDatumfrom.Text = "Datum from"
        '
        'SSDateComboTom
        '
        Me.SSDateComboTom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SSDateComboTom.Location = New System.Drawing.Point(211, 49)
        Me.SSDateComboTom.Name = "SSDateComboTom"
        Me.SSDateComboTom.Size = New System.Drawing.Size(97, 20)
        Me.SSDateComboTom.TabIndex = 23
        Me.SSDateComboTom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
        '
        'SSDateComboFrom
        '
        Me.SSDateComboFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SSDateComboFrom.Location = New System.Drawing.Point(11, 49)
        Me.SSDateComboFrom.Name = "SSDateComboFrom"
        Me.SSDateComboFrom.Size = New System.Drawing.Size(97, 20)
        Me.SSDateComboFrom.TabIndex = 22
        Me.SSDateComboFrom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
        '
        'frmBestKvittojournal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(399, 257)
        Me.ControlBox = False
        Me.Controls.Add(Me.SSDateComboTom)
        Me.Controls.Add(Me.SSDateComboFrom)
        Me.Controls.Add(Me.cmdStang)
        Me.Controls.Add(Me.cmdSkrivut)
        Me.Controls.Add(Me.cmdForhandsgranska)
        Me.Controls.Add(Me.lblDatumTom)
        Me.Controls.Add(Me.lblDatumfrom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBestKvittojournal"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kvittojournal"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SSDateComboTom As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents SSDateComboFrom As OPUS.UI.General.OpusDateTimePickerNullable
#End Region 
End Class
End Namespace
