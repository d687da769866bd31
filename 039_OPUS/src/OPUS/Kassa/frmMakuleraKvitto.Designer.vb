Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMakuleraKvitto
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
	Public WithEvents cmdMakulera As OPUS.UI.General.OpusButton
	Public WithEvents txtKvitto As System.Windows.Forms.TextBox
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents lblKvitto As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdMakulera = New OPUS.UI.General.OpusButton()
        Me.txtKvitto = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.lblKvitto = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdMakulera
        '
        Me.cmdMakulera.BackColor = System.Drawing.Color.Transparent
        Me.cmdMakulera.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMakulera.DockingControl = Nothing
        Me.cmdMakulera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMakulera.Location = New System.Drawing.Point(132, 176)
        Me.cmdMakulera.Name = "cmdMakulera"
        Me.cmdMakulera.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMakulera.Size = New System.Drawing.Size(81, 25)
        Me.cmdMakulera.TabIndex = 1
        Me.cmdMakulera.Text = "&Makulera"
        Me.cmdMakulera.UseVisualStyleBackColor = False
        '
        'txtKvitto
        '
        Me.txtKvitto.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKvitto, True)
        Me.txtKvitto.BackColor = System.Drawing.SystemColors.Window
        Me.txtKvitto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKvitto, OPUS.UI.General.FieldType.TEXT)
        Me.txtKvitto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKvitto.Location = New System.Drawing.Point(140, 32)
        Me.txtKvitto.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKvitto, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKvitto, 0)
        Me.txtKvitto.Name = "txtKvitto"
        Me.txtKvitto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKvitto.Size = New System.Drawing.Size(57, 20)
        Me.txtKvitto.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(219, 176)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblKvitto
        '
        Me.lblKvitto.BackColor = System.Drawing.Color.Transparent
        Me.lblKvitto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKvitto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKvitto.Location = New System.Drawing.Point(12, 36)
        Me.lblKvitto.Name = "lblKvitto"
        Me.lblKvitto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKvitto.Size = New System.Drawing.Size(121, 17)
        Me.lblKvitto.TabIndex = 3
        Me.lblKvitto.Text = "Kvittonr"
        Me.lblKvitto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmMakuleraKvitto
        '
        Me.AcceptButton = Me.cmdMakulera
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 213)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdMakulera)
        Me.Controls.Add(Me.txtKvitto)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblKvitto)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmMakuleraKvitto"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Makulera Kvitto"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
End Namespace
