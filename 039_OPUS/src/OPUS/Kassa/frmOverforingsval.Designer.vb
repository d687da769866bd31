Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOverforingsval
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents cmdOk As OPUS.UI.General.OpusButton
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents txtOverforing As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOk = New OPUS.UI.General.OpusButton
		Me.cmdCancel = New OPUS.UI.General.OpusButton
		Me.txtOverforing = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdOk.BackColor = System.Drawing.Color.Transparent
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.DockingControl = Nothing
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(84, 174)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(81, 25)
		Me.cmdOk.TabIndex = 2
		Me.cmdOk.Text = "&OK"
		Me.cmdOk.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DockingControl = Nothing
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(176, 174)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "&Avbryt"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.txtOverforing.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtOverforing, True)
		Me.txtOverforing.BackColor = System.Drawing.SystemColors.Window
		Me.txtOverforing.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtOverforing, OPUS.UI.General.FieldType.LöpNummer)
		Me.txtOverforing.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOverforing.Location = New System.Drawing.Point(160, 44)
		Me.txtOverforing.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtOverforing, 0)
		Me.ErrorProvider.SetMinSize(Me.txtOverforing, 0)
		Me.txtOverforing.Name = "txtOverforing"
		Me.txtOverforing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOverforing.Size = New System.Drawing.Size(57, 20)
		Me.txtOverforing.TabIndex = 1
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(88, 48)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(65, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "ÖverföringsID"
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(339, 211)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.txtOverforing)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = False
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmOverforingsval"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Välj överföringsnr"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
End Namespace
