<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreDefText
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
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents lstText As System.Windows.Forms.ListBox
	Public WithEvents cmdPriority As System.Windows.Forms.Button
	Public WithEvents fraList As System.Windows.Forms.GroupBox
	Public WithEvents cmdGet As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdNew As System.Windows.Forms.Button
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents fraText As System.Windows.Forms.GroupBox
	Public WithEvents _optSelection_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optSelection_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optSelection_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraShow As System.Windows.Forms.GroupBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	'Microsoft Windows Forms requires the following procedure
	'It can be modified using Microsoft Windows Forms.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPreDefText))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraList = New System.Windows.Forms.GroupBox
		Me.cmdRemove = New System.Windows.Forms.Button
		Me.lstText = New System.Windows.Forms.ListBox
		Me.cmdPriority = New System.Windows.Forms.Button
		Me.fraText = New System.Windows.Forms.GroupBox
		Me.cmdGet = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdNew = New System.Windows.Forms.Button
		Me.txtText = New System.Windows.Forms.TextBox
		Me.fraShow = New System.Windows.Forms.GroupBox
		Me._optSelection_2 = New System.Windows.Forms.RadioButton
		Me._optSelection_1 = New System.Windows.Forms.RadioButton
		Me._optSelection_0 = New System.Windows.Forms.RadioButton
		Me.cmdClose = New System.Windows.Forms.Button
		Me.optSelection = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.fraList.SuspendLayout()
		Me.fraText.SuspendLayout()
		Me.fraShow.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.optSelection, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Text = "Predefined texts"
		Me.ClientSize = New System.Drawing.Size(509, 343)
		Me.Location = New System.Drawing.Point(163, 137)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Icon = CType(resources.GetObject("frmPreDefText.Icon"), System.Drawing.Icon)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmPreDefText"
		Me.fraList.Size = New System.Drawing.Size(385, 173)
		Me.fraList.Location = New System.Drawing.Point(120, 144)
		Me.fraList.TabIndex = 10
		Me.fraList.BackColor = System.Drawing.SystemColors.Control
		Me.fraList.Enabled = True
		Me.fraList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraList.Visible = True
		Me.fraList.Name = "fraList"
		Me.cmdRemove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdRemove.Text = "&Remove"
		Me.cmdRemove.Size = New System.Drawing.Size(65, 21)
		Me.cmdRemove.Location = New System.Drawing.Point(81, 144)
		Me.cmdRemove.TabIndex = 13
		Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRemove.CausesValidation = True
		Me.cmdRemove.Enabled = True
		Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemove.TabStop = True
		Me.cmdRemove.Name = "cmdRemove"
		Me.lstText.Size = New System.Drawing.Size(372, 124)
		Me.lstText.Location = New System.Drawing.Point(8, 16)
		Me.lstText.TabIndex = 12
		Me.lstText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lstText.BackColor = System.Drawing.SystemColors.Window
		Me.lstText.CausesValidation = True
		Me.lstText.Enabled = True
		Me.lstText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstText.IntegralHeight = True
		Me.lstText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstText.SelectionMode = System.Windows.Forms.SelectionMode.One
		Me.lstText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstText.Sorted = False
		Me.lstText.TabStop = True
		Me.lstText.Visible = True
		Me.lstText.MultiColumn = False
		Me.lstText.Name = "lstText"
		Me.cmdPriority.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdPriority.Text = "&Priority"
		Me.cmdPriority.Size = New System.Drawing.Size(65, 21)
		Me.cmdPriority.Location = New System.Drawing.Point(9, 144)
		Me.cmdPriority.TabIndex = 11
		Me.cmdPriority.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPriority.CausesValidation = True
		Me.cmdPriority.Enabled = True
		Me.cmdPriority.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPriority.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPriority.TabStop = True
		Me.cmdPriority.Name = "cmdPriority"
		Me.fraText.Size = New System.Drawing.Size(385, 134)
		Me.fraText.Location = New System.Drawing.Point(120, 8)
		Me.fraText.TabIndex = 5
		Me.fraText.BackColor = System.Drawing.SystemColors.Control
		Me.fraText.Enabled = True
		Me.fraText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraText.Visible = True
		Me.fraText.Name = "fraText"
		Me.cmdGet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdGet.Text = "&Get this text"
		Me.cmdGet.Size = New System.Drawing.Size(100, 21)
		Me.cmdGet.Location = New System.Drawing.Point(280, 104)
		Me.cmdGet.TabIndex = 9
		Me.cmdGet.Visible = False
		Me.cmdGet.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGet.CausesValidation = True
		Me.cmdGet.Enabled = True
		Me.cmdGet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGet.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGet.TabStop = True
		Me.cmdGet.Name = "cmdGet"
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSave.Text = "&Save"
		Me.cmdSave.Size = New System.Drawing.Size(65, 21)
		Me.cmdSave.Location = New System.Drawing.Point(81, 104)
		Me.cmdSave.TabIndex = 8
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.CausesValidation = True
		Me.cmdSave.Enabled = True
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.TabStop = True
		Me.cmdSave.Name = "cmdSave"
		Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdNew.Text = "&New"
		Me.cmdNew.Size = New System.Drawing.Size(65, 21)
		Me.cmdNew.Location = New System.Drawing.Point(9, 104)
		Me.cmdNew.TabIndex = 7
		Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNew.CausesValidation = True
		Me.cmdNew.Enabled = True
		Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNew.TabStop = True
		Me.cmdNew.Name = "cmdNew"
		Me.txtText.AutoSize = False
		Me.txtText.Size = New System.Drawing.Size(372, 83)
		Me.txtText.Location = New System.Drawing.Point(8, 16)
		Me.txtText.Multiline = True
		Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtText.TabIndex = 6
		Me.txtText.AcceptsReturn = True
		Me.txtText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtText.BackColor = System.Drawing.SystemColors.Window
		Me.txtText.CausesValidation = True
		Me.txtText.Enabled = True
		Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtText.HideSelection = True
		Me.txtText.ReadOnly = False
		Me.txtText.MaxLength = 0
		Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtText.TabStop = True
		Me.txtText.Visible = True
		Me.txtText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtText.Name = "txtText"
		Me.fraShow.Text = "Show"
		Me.fraShow.Size = New System.Drawing.Size(100, 76)
		Me.fraShow.Location = New System.Drawing.Point(11, 8)
		Me.fraShow.TabIndex = 1
		Me.fraShow.BackColor = System.Drawing.SystemColors.Control
		Me.fraShow.Enabled = True
		Me.fraShow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraShow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraShow.Visible = True
		Me.fraShow.Name = "fraShow"
		Me._optSelection_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._optSelection_2.Text = "Private"
		Me._optSelection_2.Size = New System.Drawing.Size(61, 16)
		Me._optSelection_2.Location = New System.Drawing.Point(6, 51)
		Me._optSelection_2.TabIndex = 4
		Me._optSelection_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._optSelection_2.BackColor = System.Drawing.SystemColors.Control
		Me._optSelection_2.CausesValidation = True
		Me._optSelection_2.Enabled = True
		Me._optSelection_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optSelection_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSelection_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSelection_2.Appearance = System.Windows.Forms.Appearance.Normal
		Me._optSelection_2.TabStop = True
		Me._optSelection_2.Checked = False
		Me._optSelection_2.Visible = True
		Me._optSelection_2.Name = "_optSelection_2"
		Me._optSelection_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._optSelection_1.Text = "Mix"
		Me._optSelection_1.Size = New System.Drawing.Size(61, 16)
		Me._optSelection_1.Location = New System.Drawing.Point(6, 33)
		Me._optSelection_1.TabIndex = 3
		Me._optSelection_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._optSelection_1.BackColor = System.Drawing.SystemColors.Control
		Me._optSelection_1.CausesValidation = True
		Me._optSelection_1.Enabled = True
		Me._optSelection_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optSelection_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSelection_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSelection_1.Appearance = System.Windows.Forms.Appearance.Normal
		Me._optSelection_1.TabStop = True
		Me._optSelection_1.Checked = False
		Me._optSelection_1.Visible = True
		Me._optSelection_1.Name = "_optSelection_1"
		Me._optSelection_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._optSelection_0.Text = "Common"
		Me._optSelection_0.Size = New System.Drawing.Size(88, 16)
		Me._optSelection_0.Location = New System.Drawing.Point(6, 15)
		Me._optSelection_0.TabIndex = 2
		Me._optSelection_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._optSelection_0.BackColor = System.Drawing.SystemColors.Control
		Me._optSelection_0.CausesValidation = True
		Me._optSelection_0.Enabled = True
		Me._optSelection_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optSelection_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSelection_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSelection_0.Appearance = System.Windows.Forms.Appearance.Normal
		Me._optSelection_0.TabStop = True
		Me._optSelection_0.Checked = False
		Me._optSelection_0.Visible = True
		Me._optSelection_0.Name = "_optSelection_0"
		Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdClose.Text = "Cl&ose"
		Me.cmdClose.Size = New System.Drawing.Size(65, 21)
		Me.cmdClose.Location = New System.Drawing.Point(440, 320)
		Me.cmdClose.TabIndex = 0
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.CausesValidation = True
		Me.cmdClose.Enabled = True
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.TabStop = True
		Me.cmdClose.Name = "cmdClose"
		Me.Controls.Add(fraList)
		Me.Controls.Add(fraText)
		Me.Controls.Add(fraShow)
		Me.Controls.Add(cmdClose)
		Me.fraList.Controls.Add(cmdRemove)
		Me.fraList.Controls.Add(lstText)
		Me.fraList.Controls.Add(cmdPriority)
		Me.fraText.Controls.Add(cmdGet)
		Me.fraText.Controls.Add(cmdSave)
		Me.fraText.Controls.Add(cmdNew)
		Me.fraText.Controls.Add(txtText)
		Me.fraShow.Controls.Add(_optSelection_2)
		Me.fraShow.Controls.Add(_optSelection_1)
		Me.fraShow.Controls.Add(_optSelection_0)
		Me.optSelection.SetIndex(_optSelection_2, CType(2, Short))
		Me.optSelection.SetIndex(_optSelection_1, CType(1, Short))
		Me.optSelection.SetIndex(_optSelection_0, CType(0, Short))
		CType(Me.optSelection, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraList.ResumeLayout(False)
		Me.fraText.ResumeLayout(False)
		Me.fraShow.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Public WithEvents optSelection As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region 
End Class
