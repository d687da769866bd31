Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmKontering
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
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents cmdStäng As OPUS.UI.General.OpusButton
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblKostnadsställe As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.cmdStäng = New OPUS.UI.General.OpusButton
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblKostnadsställe = New System.Windows.Forms.Label
		Me.dgvKontering = New OPUS.UI.General.OpusDataGridView
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvKontering, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.Text1, True)
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.Text1, OPUS.UI.General.FieldType.TextBox)
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(56, 16)
		Me.Text1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.Text1, 0)
		Me.ErrorProvider.SetMinSize(Me.Text1, 0)
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(113, 20)
		Me.Text1.TabIndex = 2
		Me.Text1.Text = "Text1"
		'
		'cmdStäng
		'
		Me.cmdStäng.BackColor = System.Drawing.Color.Transparent
		Me.cmdStäng.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStäng.DockingControl = Nothing
		Me.cmdStäng.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStäng.Location = New System.Drawing.Point(728, 511)
		Me.cmdStäng.Name = "cmdStäng"
		Me.cmdStäng.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStäng.Size = New System.Drawing.Size(73, 25)
		Me.cmdStäng.TabIndex = 0
		Me.cmdStäng.Text = "Stäng"
		Me.cmdStäng.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(169, 17)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Poster som behöver kompletteras:"
		'
		'lblKostnadsställe
		'
		Me.lblKostnadsställe.BackColor = System.Drawing.Color.Transparent
		Me.lblKostnadsställe.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKostnadsställe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKostnadsställe.Location = New System.Drawing.Point(8, 16)
		Me.lblKostnadsställe.Name = "lblKostnadsställe"
		Me.lblKostnadsställe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKostnadsställe.Size = New System.Drawing.Size(41, 17)
		Me.lblKostnadsställe.TabIndex = 1
		Me.lblKostnadsställe.Text = "Enhet"
		'
		'dgvKontering
		'
		Me.dgvKontering.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvKontering.Location = New System.Drawing.Point(12, 79)
		Me.dgvKontering.Name = "dgvKontering"
		Me.dgvKontering.Size = New System.Drawing.Size(789, 426)
		Me.dgvKontering.TabIndex = 5
		'
		'frmKontering
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(819, 546)
		Me.ControlBox = False
		Me.Controls.Add(Me.dgvKontering)
		Me.Controls.Add(Me.Text1)
		Me.Controls.Add(Me.cmdStäng)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblKostnadsställe)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = False
		Me.Location = New System.Drawing.Point(-8, 12)
		Me.Name = "frmKontering"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = "Kontering"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvKontering, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents dgvKontering As OPUS.UI.General.OpusDataGridView
#End Region 
End Class
End Namespace
