<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeriodontalOptions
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
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public cmnDialogColor As System.Windows.Forms.ColorDialog
    Public WithEvents chkSuppuration As System.Windows.Forms.CheckBox
    Public WithEvents chkSubCalculus As System.Windows.Forms.CheckBox
    Public WithEvents chkSupraCalculus As System.Windows.Forms.CheckBox
    Public WithEvents chkInv As System.Windows.Forms.CheckBox
    Public WithEvents chkMob As System.Windows.Forms.CheckBox
    Public WithEvents chkRet As System.Windows.Forms.CheckBox
    Public WithEvents chkBlood As System.Windows.Forms.CheckBox
    Public WithEvents chkPlaque As System.Windows.Forms.CheckBox
    Public WithEvents optAdvanced As System.Windows.Forms.RadioButton
    Public WithEvents optSimple As System.Windows.Forms.RadioButton
    Public WithEvents fraInv As System.Windows.Forms.GroupBox
    Public WithEvents chkVisual As System.Windows.Forms.CheckBox
    Public WithEvents chkPLIGI As System.Windows.Forms.CheckBox
    Public WithEvents fraPLIGI As System.Windows.Forms.GroupBox
    Public WithEvents fraExamine As System.Windows.Forms.GroupBox
    Public WithEvents _optSurface_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optSurface_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optSurface_2 As System.Windows.Forms.RadioButton
    Public WithEvents fraExamineDeep As System.Windows.Forms.GroupBox
    Public WithEvents _optMethod_4 As System.Windows.Forms.RadioButton
    Public WithEvents _optMethod_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optMethod_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optMethod_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optMethod_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraMethod As System.Windows.Forms.GroupBox
    Public WithEvents chkVoxit As System.Windows.Forms.CheckBox
    Public WithEvents fraVoxit As System.Windows.Forms.GroupBox
    Public WithEvents _SSTabOption_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents cmdResetToothHistory As System.Windows.Forms.Button
    Public WithEvents txtToothHistoryBC As System.Windows.Forms.TextBox
    Public WithEvents cmdToothHistoryBCC As System.Windows.Forms.Button
    Public WithEvents txtToothHistoryBCC As System.Windows.Forms.TextBox
    Public WithEvents cmdToothHistoryBC As System.Windows.Forms.Button
    Public WithEvents txtToothHistoryTC As System.Windows.Forms.TextBox
    Public WithEvents cmdToothHistoryTC As System.Windows.Forms.Button
    Public WithEvents lblToothHistoryBC As System.Windows.Forms.Label
    Public WithEvents lblToothHistoryBCC As System.Windows.Forms.Label
    Public WithEvents lblToothHistoryTC As System.Windows.Forms.Label
    Public WithEvents fraToothHistory As System.Windows.Forms.GroupBox
    Public WithEvents cmdNumbersChartTC As System.Windows.Forms.Button
    Public WithEvents txtNumbersChartTC As System.Windows.Forms.TextBox
    Public WithEvents cmdNumbersChartBC As System.Windows.Forms.Button
    Public WithEvents txtNumbersChartBCC As System.Windows.Forms.TextBox
    Public WithEvents cmdNumbersChartBCC As System.Windows.Forms.Button
    Public WithEvents txtNumbersChartBC As System.Windows.Forms.TextBox
    Public WithEvents cmdResetNumbersChart As System.Windows.Forms.Button
    Public WithEvents lblNumbersChartTC As System.Windows.Forms.Label
    Public WithEvents lblNumbersChartBCC As System.Windows.Forms.Label
    Public WithEvents lblNumbersChartBC As System.Windows.Forms.Label
    Public WithEvents fraNumbersChart As System.Windows.Forms.GroupBox
    Public WithEvents cmdResetBarChart As System.Windows.Forms.Button
    Public WithEvents txtBarChartBC As System.Windows.Forms.TextBox
    Public WithEvents cmdBarChartBCC As System.Windows.Forms.Button
    Public WithEvents txtBarChartBCC As System.Windows.Forms.TextBox
    Public WithEvents cmdBarChartBC As System.Windows.Forms.Button
    Public WithEvents txtBarChartTC As System.Windows.Forms.TextBox
    Public WithEvents cmdBarChartTC As System.Windows.Forms.Button
    Public WithEvents lblBarChartBC As System.Windows.Forms.Label
    Public WithEvents lblBarChartBCC As System.Windows.Forms.Label
    Public WithEvents lblBarChartTC As System.Windows.Forms.Label
    Public WithEvents fraBarChart As System.Windows.Forms.GroupBox
    Public WithEvents _SSTabOption_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTabOption As System.Windows.Forms.TabControl
    Public WithEvents optMethod As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optSurface As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeriodontalOptions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmnDialogColor = New System.Windows.Forms.ColorDialog
        Me.SSTabOption = New System.Windows.Forms.TabControl
        Me._SSTabOption_TabPage0 = New System.Windows.Forms.TabPage
        Me.fraExamine = New System.Windows.Forms.GroupBox
        Me.chkSuppuration = New System.Windows.Forms.CheckBox
        Me.chkSubCalculus = New System.Windows.Forms.CheckBox
        Me.chkSupraCalculus = New System.Windows.Forms.CheckBox
        Me.chkInv = New System.Windows.Forms.CheckBox
        Me.chkMob = New System.Windows.Forms.CheckBox
        Me.chkRet = New System.Windows.Forms.CheckBox
        Me.chkBlood = New System.Windows.Forms.CheckBox
        Me.chkPlaque = New System.Windows.Forms.CheckBox
        Me.fraInv = New System.Windows.Forms.GroupBox
        Me.optAdvanced = New System.Windows.Forms.RadioButton
        Me.optSimple = New System.Windows.Forms.RadioButton
        Me.fraPLIGI = New System.Windows.Forms.GroupBox
        Me.chkVisual = New System.Windows.Forms.CheckBox
        Me.chkPLIGI = New System.Windows.Forms.CheckBox
        Me.fraExamineDeep = New System.Windows.Forms.GroupBox
        Me._optSurface_0 = New System.Windows.Forms.RadioButton
        Me._optSurface_1 = New System.Windows.Forms.RadioButton
        Me._optSurface_2 = New System.Windows.Forms.RadioButton
        Me.fraMethod = New System.Windows.Forms.GroupBox
        Me._optMethod_4 = New System.Windows.Forms.RadioButton
        Me._optMethod_3 = New System.Windows.Forms.RadioButton
        Me._optMethod_2 = New System.Windows.Forms.RadioButton
        Me._optMethod_1 = New System.Windows.Forms.RadioButton
        Me._optMethod_0 = New System.Windows.Forms.RadioButton
        Me.fraVoxit = New System.Windows.Forms.GroupBox
        Me.chkVoxit = New System.Windows.Forms.CheckBox
        Me._SSTabOption_TabPage1 = New System.Windows.Forms.TabPage
        Me.fraToothHistory = New System.Windows.Forms.GroupBox
        Me.cmdResetToothHistory = New System.Windows.Forms.Button
        Me.txtToothHistoryBC = New System.Windows.Forms.TextBox
        Me.cmdToothHistoryBCC = New System.Windows.Forms.Button
        Me.txtToothHistoryBCC = New System.Windows.Forms.TextBox
        Me.cmdToothHistoryBC = New System.Windows.Forms.Button
        Me.txtToothHistoryTC = New System.Windows.Forms.TextBox
        Me.cmdToothHistoryTC = New System.Windows.Forms.Button
        Me.lblToothHistoryBC = New System.Windows.Forms.Label
        Me.lblToothHistoryBCC = New System.Windows.Forms.Label
        Me.lblToothHistoryTC = New System.Windows.Forms.Label
        Me.fraNumbersChart = New System.Windows.Forms.GroupBox
        Me.cmdNumbersChartTC = New System.Windows.Forms.Button
        Me.txtNumbersChartTC = New System.Windows.Forms.TextBox
        Me.cmdNumbersChartBC = New System.Windows.Forms.Button
        Me.txtNumbersChartBCC = New System.Windows.Forms.TextBox
        Me.cmdNumbersChartBCC = New System.Windows.Forms.Button
        Me.txtNumbersChartBC = New System.Windows.Forms.TextBox
        Me.cmdResetNumbersChart = New System.Windows.Forms.Button
        Me.lblNumbersChartTC = New System.Windows.Forms.Label
        Me.lblNumbersChartBCC = New System.Windows.Forms.Label
        Me.lblNumbersChartBC = New System.Windows.Forms.Label
        Me.fraBarChart = New System.Windows.Forms.GroupBox
        Me.cmdResetBarChart = New System.Windows.Forms.Button
        Me.txtBarChartBC = New System.Windows.Forms.TextBox
        Me.cmdBarChartBCC = New System.Windows.Forms.Button
        Me.txtBarChartBCC = New System.Windows.Forms.TextBox
        Me.cmdBarChartBC = New System.Windows.Forms.Button
        Me.txtBarChartTC = New System.Windows.Forms.TextBox
        Me.cmdBarChartTC = New System.Windows.Forms.Button
        Me.lblBarChartBC = New System.Windows.Forms.Label
        Me.lblBarChartBCC = New System.Windows.Forms.Label
        Me.lblBarChartTC = New System.Windows.Forms.Label
        Me.optMethod = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optSurface = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SSTabOption.SuspendLayout()
        Me._SSTabOption_TabPage0.SuspendLayout()
        Me.fraExamine.SuspendLayout()
        Me.fraInv.SuspendLayout()
        Me.fraPLIGI.SuspendLayout()
        Me.fraExamineDeep.SuspendLayout()
        Me.fraMethod.SuspendLayout()
        Me.fraVoxit.SuspendLayout()
        Me._SSTabOption_TabPage1.SuspendLayout()
        Me.fraToothHistory.SuspendLayout()
        Me.fraNumbersChart.SuspendLayout()
        Me.fraBarChart.SuspendLayout()
        CType(Me.optMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(229, 351)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(67, 24)
        Me.cmdCancel.TabIndex = 47
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(142, 351)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(67, 24)
        Me.cmdOK.TabIndex = 46
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'SSTabOption
        '
        Me.SSTabOption.Controls.Add(Me._SSTabOption_TabPage0)
        Me.SSTabOption.Controls.Add(Me._SSTabOption_TabPage1)
        Me.SSTabOption.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabOption.Location = New System.Drawing.Point(7, 5)
        Me.SSTabOption.Name = "SSTabOption"
        Me.SSTabOption.SelectedIndex = 0
        Me.SSTabOption.Size = New System.Drawing.Size(414, 339)
        Me.SSTabOption.TabIndex = 0
        '
        '_SSTabOption_TabPage0
        '
        Me._SSTabOption_TabPage0.Controls.Add(Me.fraExamine)
        Me._SSTabOption_TabPage0.Controls.Add(Me.fraExamineDeep)
        Me._SSTabOption_TabPage0.Controls.Add(Me.fraMethod)
        Me._SSTabOption_TabPage0.Controls.Add(Me.fraVoxit)
        Me._SSTabOption_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTabOption_TabPage0.Name = "_SSTabOption_TabPage0"
        Me._SSTabOption_TabPage0.Size = New System.Drawing.Size(406, 313)
        Me._SSTabOption_TabPage0.TabIndex = 0
        Me._SSTabOption_TabPage0.Text = "Examine"
        '
        'fraExamine
        '
        Me.fraExamine.BackColor = System.Drawing.SystemColors.Control
        Me.fraExamine.Controls.Add(Me.chkSuppuration)
        Me.fraExamine.Controls.Add(Me.chkSubCalculus)
        Me.fraExamine.Controls.Add(Me.chkSupraCalculus)
        Me.fraExamine.Controls.Add(Me.chkInv)
        Me.fraExamine.Controls.Add(Me.chkMob)
        Me.fraExamine.Controls.Add(Me.chkRet)
        Me.fraExamine.Controls.Add(Me.chkBlood)
        Me.fraExamine.Controls.Add(Me.chkPlaque)
        Me.fraExamine.Controls.Add(Me.fraInv)
        Me.fraExamine.Controls.Add(Me.fraPLIGI)
        Me.fraExamine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraExamine.Location = New System.Drawing.Point(8, 3)
        Me.fraExamine.Name = "fraExamine"
        Me.fraExamine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraExamine.Size = New System.Drawing.Size(390, 151)
        Me.fraExamine.TabIndex = 11
        Me.fraExamine.TabStop = False
        Me.fraExamine.Text = "Examine"
        '
        'chkSuppuration
        '
        Me.chkSuppuration.BackColor = System.Drawing.SystemColors.Control
        Me.chkSuppuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSuppuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSuppuration.Location = New System.Drawing.Point(15, 96)
        Me.chkSuppuration.Name = "chkSuppuration"
        Me.chkSuppuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSuppuration.Size = New System.Drawing.Size(182, 17)
        Me.chkSuppuration.TabIndex = 57
        Me.chkSuppuration.Text = "Suppuration"
        Me.chkSuppuration.UseVisualStyleBackColor = False
        '
        'chkSubCalculus
        '
        Me.chkSubCalculus.BackColor = System.Drawing.SystemColors.Control
        Me.chkSubCalculus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSubCalculus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSubCalculus.Location = New System.Drawing.Point(15, 112)
        Me.chkSubCalculus.Name = "chkSubCalculus"
        Me.chkSubCalculus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSubCalculus.Size = New System.Drawing.Size(182, 17)
        Me.chkSubCalculus.TabIndex = 56
        Me.chkSubCalculus.Text = "Subgingeval Calculus"
        Me.chkSubCalculus.UseVisualStyleBackColor = False
        '
        'chkSupraCalculus
        '
        Me.chkSupraCalculus.BackColor = System.Drawing.SystemColors.Control
        Me.chkSupraCalculus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSupraCalculus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupraCalculus.Location = New System.Drawing.Point(15, 128)
        Me.chkSupraCalculus.Name = "chkSupraCalculus"
        Me.chkSupraCalculus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSupraCalculus.Size = New System.Drawing.Size(182, 17)
        Me.chkSupraCalculus.TabIndex = 55
        Me.chkSupraCalculus.Text = "Supragingeval Calculus"
        Me.chkSupraCalculus.UseVisualStyleBackColor = False
        '
        'chkInv
        '
        Me.chkInv.BackColor = System.Drawing.SystemColors.Control
        Me.chkInv.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInv.Location = New System.Drawing.Point(15, 80)
        Me.chkInv.Name = "chkInv"
        Me.chkInv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInv.Size = New System.Drawing.Size(182, 17)
        Me.chkInv.TabIndex = 21
        Me.chkInv.Text = "Inv"
        Me.chkInv.UseVisualStyleBackColor = False
        '
        'chkMob
        '
        Me.chkMob.BackColor = System.Drawing.SystemColors.Control
        Me.chkMob.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMob.Location = New System.Drawing.Point(15, 64)
        Me.chkMob.Name = "chkMob"
        Me.chkMob.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMob.Size = New System.Drawing.Size(182, 17)
        Me.chkMob.TabIndex = 20
        Me.chkMob.Text = "Mob"
        Me.chkMob.UseVisualStyleBackColor = False
        '
        'chkRet
        '
        Me.chkRet.BackColor = System.Drawing.SystemColors.Control
        Me.chkRet.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRet.Location = New System.Drawing.Point(15, 48)
        Me.chkRet.Name = "chkRet"
        Me.chkRet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRet.Size = New System.Drawing.Size(182, 17)
        Me.chkRet.TabIndex = 19
        Me.chkRet.Text = "Ret"
        Me.chkRet.UseVisualStyleBackColor = False
        '
        'chkBlood
        '
        Me.chkBlood.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlood.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBlood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBlood.Location = New System.Drawing.Point(15, 32)
        Me.chkBlood.Name = "chkBlood"
        Me.chkBlood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBlood.Size = New System.Drawing.Size(182, 17)
        Me.chkBlood.TabIndex = 18
        Me.chkBlood.Text = "Bleeding"
        Me.chkBlood.UseVisualStyleBackColor = False
        '
        'chkPlaque
        '
        Me.chkPlaque.BackColor = System.Drawing.SystemColors.Control
        Me.chkPlaque.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlaque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlaque.Location = New System.Drawing.Point(15, 16)
        Me.chkPlaque.Name = "chkPlaque"
        Me.chkPlaque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlaque.Size = New System.Drawing.Size(182, 17)
        Me.chkPlaque.TabIndex = 17
        Me.chkPlaque.Text = "Plaque"
        Me.chkPlaque.UseVisualStyleBackColor = False
        '
        'fraInv
        '
        Me.fraInv.BackColor = System.Drawing.SystemColors.Control
        Me.fraInv.Controls.Add(Me.optAdvanced)
        Me.fraInv.Controls.Add(Me.optSimple)
        Me.fraInv.Enabled = False
        Me.fraInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInv.Location = New System.Drawing.Point(200, 88)
        Me.fraInv.Name = "fraInv"
        Me.fraInv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraInv.Size = New System.Drawing.Size(180, 55)
        Me.fraInv.TabIndex = 14
        Me.fraInv.TabStop = False
        Me.fraInv.Text = "Inv"
        '
        'optAdvanced
        '
        Me.optAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.optAdvanced.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAdvanced.Enabled = False
        Me.optAdvanced.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAdvanced.Location = New System.Drawing.Point(15, 14)
        Me.optAdvanced.Name = "optAdvanced"
        Me.optAdvanced.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAdvanced.Size = New System.Drawing.Size(118, 17)
        Me.optAdvanced.TabIndex = 16
        Me.optAdvanced.TabStop = True
        Me.optAdvanced.Text = "Advanced Inv"
        Me.optAdvanced.UseVisualStyleBackColor = False
        '
        'optSimple
        '
        Me.optSimple.BackColor = System.Drawing.SystemColors.Control
        Me.optSimple.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSimple.Enabled = False
        Me.optSimple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSimple.Location = New System.Drawing.Point(15, 32)
        Me.optSimple.Name = "optSimple"
        Me.optSimple.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSimple.Size = New System.Drawing.Size(118, 17)
        Me.optSimple.TabIndex = 15
        Me.optSimple.TabStop = True
        Me.optSimple.Text = "Simple Inv"
        Me.optSimple.UseVisualStyleBackColor = False
        '
        'fraPLIGI
        '
        Me.fraPLIGI.BackColor = System.Drawing.SystemColors.Control
        Me.fraPLIGI.Controls.Add(Me.chkVisual)
        Me.fraPLIGI.Controls.Add(Me.chkPLIGI)
        Me.fraPLIGI.Enabled = False
        Me.fraPLIGI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPLIGI.Location = New System.Drawing.Point(200, 16)
        Me.fraPLIGI.Name = "fraPLIGI"
        Me.fraPLIGI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPLIGI.Size = New System.Drawing.Size(180, 70)
        Me.fraPLIGI.TabIndex = 12
        Me.fraPLIGI.TabStop = False
        Me.fraPLIGI.Text = "Plaque / Bleeding"
        '
        'chkVisual
        '
        Me.chkVisual.BackColor = System.Drawing.SystemColors.Control
        Me.chkVisual.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisual.Enabled = False
        Me.chkVisual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisual.Location = New System.Drawing.Point(15, 19)
        Me.chkVisual.Name = "chkVisual"
        Me.chkVisual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisual.Size = New System.Drawing.Size(153, 17)
        Me.chkVisual.TabIndex = 59
        Me.chkVisual.Text = "Visual bleeding"
        Me.chkVisual.UseVisualStyleBackColor = False
        '
        'chkPLIGI
        '
        Me.chkPLIGI.BackColor = System.Drawing.SystemColors.Control
        Me.chkPLIGI.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPLIGI.Enabled = False
        Me.chkPLIGI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPLIGI.Location = New System.Drawing.Point(15, 40)
        Me.chkPLIGI.Name = "chkPLIGI"
        Me.chkPLIGI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPLIGI.Size = New System.Drawing.Size(159, 17)
        Me.chkPLIGI.TabIndex = 13
        Me.chkPLIGI.Text = "PLI / GI per quadrant"
        Me.chkPLIGI.UseVisualStyleBackColor = False
        '
        'fraExamineDeep
        '
        Me.fraExamineDeep.BackColor = System.Drawing.SystemColors.Control
        Me.fraExamineDeep.Controls.Add(Me._optSurface_0)
        Me.fraExamineDeep.Controls.Add(Me._optSurface_1)
        Me.fraExamineDeep.Controls.Add(Me._optSurface_2)
        Me.fraExamineDeep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraExamineDeep.Location = New System.Drawing.Point(8, 160)
        Me.fraExamineDeep.Name = "fraExamineDeep"
        Me.fraExamineDeep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraExamineDeep.Size = New System.Drawing.Size(196, 88)
        Me.fraExamineDeep.TabIndex = 22
        Me.fraExamineDeep.TabStop = False
        Me.fraExamineDeep.Text = "Examine Deep"
        '
        '_optSurface_0
        '
        Me._optSurface_0.BackColor = System.Drawing.SystemColors.Control
        Me._optSurface_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSurface_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSurface.SetIndex(Me._optSurface_0, CType(0, Short))
        Me._optSurface_0.Location = New System.Drawing.Point(16, 16)
        Me._optSurface_0.Name = "_optSurface_0"
        Me._optSurface_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSurface_0.Size = New System.Drawing.Size(134, 17)
        Me._optSurface_0.TabIndex = 48
        Me._optSurface_0.TabStop = True
        Me._optSurface_0.Text = "2 points"
        Me._optSurface_0.UseVisualStyleBackColor = False
        '
        '_optSurface_1
        '
        Me._optSurface_1.BackColor = System.Drawing.SystemColors.Control
        Me._optSurface_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSurface_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSurface.SetIndex(Me._optSurface_1, CType(1, Short))
        Me._optSurface_1.Location = New System.Drawing.Point(16, 37)
        Me._optSurface_1.Name = "_optSurface_1"
        Me._optSurface_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSurface_1.Size = New System.Drawing.Size(134, 17)
        Me._optSurface_1.TabIndex = 49
        Me._optSurface_1.TabStop = True
        Me._optSurface_1.Text = "4 points"
        Me._optSurface_1.UseVisualStyleBackColor = False
        '
        '_optSurface_2
        '
        Me._optSurface_2.BackColor = System.Drawing.SystemColors.Control
        Me._optSurface_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSurface_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSurface.SetIndex(Me._optSurface_2, CType(2, Short))
        Me._optSurface_2.Location = New System.Drawing.Point(16, 57)
        Me._optSurface_2.Name = "_optSurface_2"
        Me._optSurface_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSurface_2.Size = New System.Drawing.Size(134, 17)
        Me._optSurface_2.TabIndex = 50
        Me._optSurface_2.TabStop = True
        Me._optSurface_2.Text = "6 points"
        Me._optSurface_2.UseVisualStyleBackColor = False
        '
        'fraMethod
        '
        Me.fraMethod.BackColor = System.Drawing.SystemColors.Control
        Me.fraMethod.Controls.Add(Me._optMethod_4)
        Me.fraMethod.Controls.Add(Me._optMethod_3)
        Me.fraMethod.Controls.Add(Me._optMethod_2)
        Me.fraMethod.Controls.Add(Me._optMethod_1)
        Me.fraMethod.Controls.Add(Me._optMethod_0)
        Me.fraMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMethod.Location = New System.Drawing.Point(208, 160)
        Me.fraMethod.Name = "fraMethod"
        Me.fraMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMethod.Size = New System.Drawing.Size(190, 144)
        Me.fraMethod.TabIndex = 51
        Me.fraMethod.TabStop = False
        Me.fraMethod.Text = "Measurement method"
        '
        '_optMethod_4
        '
        Me._optMethod_4.BackColor = System.Drawing.SystemColors.Control
        Me._optMethod_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMethod_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMethod.SetIndex(Me._optMethod_4, CType(4, Short))
        Me._optMethod_4.Location = New System.Drawing.Point(16, 34)
        Me._optMethod_4.Name = "_optMethod_4"
        Me._optMethod_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMethod_4.Size = New System.Drawing.Size(157, 17)
        Me._optMethod_4.TabIndex = 60
        Me._optMethod_4.TabStop = True
        Me._optMethod_4.Text = "PerioProbe"
        Me._optMethod_4.UseVisualStyleBackColor = False
        '
        '_optMethod_3
        '
        Me._optMethod_3.BackColor = System.Drawing.SystemColors.Control
        Me._optMethod_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMethod_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMethod.SetIndex(Me._optMethod_3, CType(3, Short))
        Me._optMethod_3.Location = New System.Drawing.Point(16, 104)
        Me._optMethod_3.Name = "_optMethod_3"
        Me._optMethod_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMethod_3.Size = New System.Drawing.Size(157, 37)
        Me._optMethod_3.TabIndex = 58
        Me._optMethod_3.TabStop = True
        Me._optMethod_3.Text = "All Furc, all Mob then Periodontal pocket tooth by tooth"
        Me._optMethod_3.UseVisualStyleBackColor = False
        '
        '_optMethod_2
        '
        Me._optMethod_2.BackColor = System.Drawing.SystemColors.Control
        Me._optMethod_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMethod_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMethod.SetIndex(Me._optMethod_2, CType(2, Short))
        Me._optMethod_2.Location = New System.Drawing.Point(16, 73)
        Me._optMethod_2.Name = "_optMethod_2"
        Me._optMethod_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMethod_2.Size = New System.Drawing.Size(157, 24)
        Me._optMethod_2.TabIndex = 54
        Me._optMethod_2.TabStop = True
        Me._optMethod_2.Text = "Periodontal pocket tooth by tooth"
        Me._optMethod_2.UseVisualStyleBackColor = False
        '
        '_optMethod_1
        '
        Me._optMethod_1.BackColor = System.Drawing.SystemColors.Control
        Me._optMethod_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMethod_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMethod.SetIndex(Me._optMethod_1, CType(1, Short))
        Me._optMethod_1.Location = New System.Drawing.Point(16, 52)
        Me._optMethod_1.Name = "_optMethod_1"
        Me._optMethod_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMethod_1.Size = New System.Drawing.Size(157, 17)
        Me._optMethod_1.TabIndex = 53
        Me._optMethod_1.TabStop = True
        Me._optMethod_1.Text = "Tooth by tooth"
        Me._optMethod_1.UseVisualStyleBackColor = False
        '
        '_optMethod_0
        '
        Me._optMethod_0.BackColor = System.Drawing.SystemColors.Control
        Me._optMethod_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optMethod_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMethod.SetIndex(Me._optMethod_0, CType(0, Short))
        Me._optMethod_0.Location = New System.Drawing.Point(16, 16)
        Me._optMethod_0.Name = "_optMethod_0"
        Me._optMethod_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optMethod_0.Size = New System.Drawing.Size(157, 17)
        Me._optMethod_0.TabIndex = 52
        Me._optMethod_0.TabStop = True
        Me._optMethod_0.Text = "Standard"
        Me._optMethod_0.UseVisualStyleBackColor = False
        '
        'fraVoxit
        '
        Me.fraVoxit.BackColor = System.Drawing.SystemColors.Control
        Me.fraVoxit.Controls.Add(Me.chkVoxit)
        Me.fraVoxit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraVoxit.Location = New System.Drawing.Point(8, 246)
        Me.fraVoxit.Name = "fraVoxit"
        Me.fraVoxit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraVoxit.Size = New System.Drawing.Size(196, 56)
        Me.fraVoxit.TabIndex = 61
        Me.fraVoxit.TabStop = False
        Me.fraVoxit.Text = "Voice commands"
        '
        'chkVoxit
        '
        Me.chkVoxit.BackColor = System.Drawing.SystemColors.Control
        Me.chkVoxit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVoxit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVoxit.Location = New System.Drawing.Point(8, 24)
        Me.chkVoxit.Name = "chkVoxit"
        Me.chkVoxit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVoxit.Size = New System.Drawing.Size(175, 17)
        Me.chkVoxit.TabIndex = 62
        Me.chkVoxit.Text = "Voice commands"
        Me.chkVoxit.UseVisualStyleBackColor = False
        '
        '_SSTabOption_TabPage1
        '
        Me._SSTabOption_TabPage1.Controls.Add(Me.fraToothHistory)
        Me._SSTabOption_TabPage1.Controls.Add(Me.fraNumbersChart)
        Me._SSTabOption_TabPage1.Controls.Add(Me.fraBarChart)
        Me._SSTabOption_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTabOption_TabPage1.Name = "_SSTabOption_TabPage1"
        Me._SSTabOption_TabPage1.Size = New System.Drawing.Size(406, 313)
        Me._SSTabOption_TabPage1.TabIndex = 1
        Me._SSTabOption_TabPage1.Text = "Colour"
        '
        'fraToothHistory
        '
        Me.fraToothHistory.BackColor = System.Drawing.SystemColors.Control
        Me.fraToothHistory.Controls.Add(Me.cmdResetToothHistory)
        Me.fraToothHistory.Controls.Add(Me.txtToothHistoryBC)
        Me.fraToothHistory.Controls.Add(Me.cmdToothHistoryBCC)
        Me.fraToothHistory.Controls.Add(Me.txtToothHistoryBCC)
        Me.fraToothHistory.Controls.Add(Me.cmdToothHistoryBC)
        Me.fraToothHistory.Controls.Add(Me.txtToothHistoryTC)
        Me.fraToothHistory.Controls.Add(Me.cmdToothHistoryTC)
        Me.fraToothHistory.Controls.Add(Me.lblToothHistoryBC)
        Me.fraToothHistory.Controls.Add(Me.lblToothHistoryBCC)
        Me.fraToothHistory.Controls.Add(Me.lblToothHistoryTC)
        Me.fraToothHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraToothHistory.Location = New System.Drawing.Point(8, 3)
        Me.fraToothHistory.Name = "fraToothHistory"
        Me.fraToothHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraToothHistory.Size = New System.Drawing.Size(390, 90)
        Me.fraToothHistory.TabIndex = 1
        Me.fraToothHistory.TabStop = False
        Me.fraToothHistory.Text = "ToothHistory"
        '
        'cmdResetToothHistory
        '
        Me.cmdResetToothHistory.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetToothHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetToothHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetToothHistory.Location = New System.Drawing.Point(264, 42)
        Me.cmdResetToothHistory.Name = "cmdResetToothHistory"
        Me.cmdResetToothHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetToothHistory.Size = New System.Drawing.Size(67, 24)
        Me.cmdResetToothHistory.TabIndex = 23
        Me.cmdResetToothHistory.Text = "Reset"
        Me.cmdResetToothHistory.UseVisualStyleBackColor = False
        '
        'txtToothHistoryBC
        '
        Me.txtToothHistoryBC.AcceptsReturn = True
        Me.txtToothHistoryBC.BackColor = System.Drawing.SystemColors.Window
        Me.txtToothHistoryBC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtToothHistoryBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtToothHistoryBC.Location = New System.Drawing.Point(183, 18)
        Me.txtToothHistoryBC.MaxLength = 0
        Me.txtToothHistoryBC.Name = "txtToothHistoryBC"
        Me.txtToothHistoryBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtToothHistoryBC.Size = New System.Drawing.Size(22, 20)
        Me.txtToothHistoryBC.TabIndex = 7
        '
        'cmdToothHistoryBCC
        '
        Me.cmdToothHistoryBCC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdToothHistoryBCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdToothHistoryBCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdToothHistoryBCC.Image = CType(resources.GetObject("cmdToothHistoryBCC.Image"), System.Drawing.Image)
        Me.cmdToothHistoryBCC.Location = New System.Drawing.Point(207, 42)
        Me.cmdToothHistoryBCC.Name = "cmdToothHistoryBCC"
        Me.cmdToothHistoryBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdToothHistoryBCC.Size = New System.Drawing.Size(22, 19)
        Me.cmdToothHistoryBCC.TabIndex = 6
        Me.cmdToothHistoryBCC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdToothHistoryBCC.UseVisualStyleBackColor = False
        '
        'txtToothHistoryBCC
        '
        Me.txtToothHistoryBCC.AcceptsReturn = True
        Me.txtToothHistoryBCC.BackColor = System.Drawing.SystemColors.Window
        Me.txtToothHistoryBCC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtToothHistoryBCC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtToothHistoryBCC.Location = New System.Drawing.Point(183, 42)
        Me.txtToothHistoryBCC.MaxLength = 0
        Me.txtToothHistoryBCC.Name = "txtToothHistoryBCC"
        Me.txtToothHistoryBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtToothHistoryBCC.Size = New System.Drawing.Size(22, 20)
        Me.txtToothHistoryBCC.TabIndex = 5
        '
        'cmdToothHistoryBC
        '
        Me.cmdToothHistoryBC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdToothHistoryBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdToothHistoryBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdToothHistoryBC.Image = CType(resources.GetObject("cmdToothHistoryBC.Image"), System.Drawing.Image)
        Me.cmdToothHistoryBC.Location = New System.Drawing.Point(207, 18)
        Me.cmdToothHistoryBC.Name = "cmdToothHistoryBC"
        Me.cmdToothHistoryBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdToothHistoryBC.Size = New System.Drawing.Size(22, 19)
        Me.cmdToothHistoryBC.TabIndex = 4
        Me.cmdToothHistoryBC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdToothHistoryBC.UseVisualStyleBackColor = False
        '
        'txtToothHistoryTC
        '
        Me.txtToothHistoryTC.AcceptsReturn = True
        Me.txtToothHistoryTC.BackColor = System.Drawing.SystemColors.Window
        Me.txtToothHistoryTC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtToothHistoryTC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtToothHistoryTC.Location = New System.Drawing.Point(183, 66)
        Me.txtToothHistoryTC.MaxLength = 0
        Me.txtToothHistoryTC.Name = "txtToothHistoryTC"
        Me.txtToothHistoryTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtToothHistoryTC.Size = New System.Drawing.Size(22, 20)
        Me.txtToothHistoryTC.TabIndex = 3
        '
        'cmdToothHistoryTC
        '
        Me.cmdToothHistoryTC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdToothHistoryTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdToothHistoryTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdToothHistoryTC.Image = CType(resources.GetObject("cmdToothHistoryTC.Image"), System.Drawing.Image)
        Me.cmdToothHistoryTC.Location = New System.Drawing.Point(207, 66)
        Me.cmdToothHistoryTC.Name = "cmdToothHistoryTC"
        Me.cmdToothHistoryTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdToothHistoryTC.Size = New System.Drawing.Size(22, 19)
        Me.cmdToothHistoryTC.TabIndex = 2
        Me.cmdToothHistoryTC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdToothHistoryTC.UseVisualStyleBackColor = False
        '
        'lblToothHistoryBC
        '
        Me.lblToothHistoryBC.BackColor = System.Drawing.SystemColors.Control
        Me.lblToothHistoryBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblToothHistoryBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToothHistoryBC.Location = New System.Drawing.Point(12, 21)
        Me.lblToothHistoryBC.Name = "lblToothHistoryBC"
        Me.lblToothHistoryBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblToothHistoryBC.Size = New System.Drawing.Size(169, 16)
        Me.lblToothHistoryBC.TabIndex = 10
        Me.lblToothHistoryBC.Text = "Background color:"
        '
        'lblToothHistoryBCC
        '
        Me.lblToothHistoryBCC.BackColor = System.Drawing.SystemColors.Control
        Me.lblToothHistoryBCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblToothHistoryBCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToothHistoryBCC.Location = New System.Drawing.Point(12, 45)
        Me.lblToothHistoryBCC.Name = "lblToothHistoryBCC"
        Me.lblToothHistoryBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblToothHistoryBCC.Size = New System.Drawing.Size(169, 19)
        Me.lblToothHistoryBCC.TabIndex = 9
        Me.lblToothHistoryBCC.Text = "Background color Cells:"
        '
        'lblToothHistoryTC
        '
        Me.lblToothHistoryTC.BackColor = System.Drawing.SystemColors.Control
        Me.lblToothHistoryTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblToothHistoryTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToothHistoryTC.Location = New System.Drawing.Point(12, 69)
        Me.lblToothHistoryTC.Name = "lblToothHistoryTC"
        Me.lblToothHistoryTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblToothHistoryTC.Size = New System.Drawing.Size(169, 16)
        Me.lblToothHistoryTC.TabIndex = 8
        Me.lblToothHistoryTC.Text = "Text Color:"
        '
        'fraNumbersChart
        '
        Me.fraNumbersChart.BackColor = System.Drawing.SystemColors.Control
        Me.fraNumbersChart.Controls.Add(Me.cmdNumbersChartTC)
        Me.fraNumbersChart.Controls.Add(Me.txtNumbersChartTC)
        Me.fraNumbersChart.Controls.Add(Me.cmdNumbersChartBC)
        Me.fraNumbersChart.Controls.Add(Me.txtNumbersChartBCC)
        Me.fraNumbersChart.Controls.Add(Me.cmdNumbersChartBCC)
        Me.fraNumbersChart.Controls.Add(Me.txtNumbersChartBC)
        Me.fraNumbersChart.Controls.Add(Me.cmdResetNumbersChart)
        Me.fraNumbersChart.Controls.Add(Me.lblNumbersChartTC)
        Me.fraNumbersChart.Controls.Add(Me.lblNumbersChartBCC)
        Me.fraNumbersChart.Controls.Add(Me.lblNumbersChartBC)
        Me.fraNumbersChart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNumbersChart.Location = New System.Drawing.Point(8, 99)
        Me.fraNumbersChart.Name = "fraNumbersChart"
        Me.fraNumbersChart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNumbersChart.Size = New System.Drawing.Size(390, 91)
        Me.fraNumbersChart.TabIndex = 24
        Me.fraNumbersChart.TabStop = False
        Me.fraNumbersChart.Text = "NumbersChart"
        '
        'cmdNumbersChartTC
        '
        Me.cmdNumbersChartTC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNumbersChartTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNumbersChartTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNumbersChartTC.Image = CType(resources.GetObject("cmdNumbersChartTC.Image"), System.Drawing.Image)
        Me.cmdNumbersChartTC.Location = New System.Drawing.Point(207, 66)
        Me.cmdNumbersChartTC.Name = "cmdNumbersChartTC"
        Me.cmdNumbersChartTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNumbersChartTC.Size = New System.Drawing.Size(22, 19)
        Me.cmdNumbersChartTC.TabIndex = 31
        Me.cmdNumbersChartTC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNumbersChartTC.UseVisualStyleBackColor = False
        '
        'txtNumbersChartTC
        '
        Me.txtNumbersChartTC.AcceptsReturn = True
        Me.txtNumbersChartTC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumbersChartTC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumbersChartTC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumbersChartTC.Location = New System.Drawing.Point(183, 66)
        Me.txtNumbersChartTC.MaxLength = 0
        Me.txtNumbersChartTC.Name = "txtNumbersChartTC"
        Me.txtNumbersChartTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumbersChartTC.Size = New System.Drawing.Size(22, 20)
        Me.txtNumbersChartTC.TabIndex = 30
        '
        'cmdNumbersChartBC
        '
        Me.cmdNumbersChartBC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNumbersChartBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNumbersChartBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNumbersChartBC.Image = CType(resources.GetObject("cmdNumbersChartBC.Image"), System.Drawing.Image)
        Me.cmdNumbersChartBC.Location = New System.Drawing.Point(207, 18)
        Me.cmdNumbersChartBC.Name = "cmdNumbersChartBC"
        Me.cmdNumbersChartBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNumbersChartBC.Size = New System.Drawing.Size(22, 19)
        Me.cmdNumbersChartBC.TabIndex = 29
        Me.cmdNumbersChartBC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNumbersChartBC.UseVisualStyleBackColor = False
        '
        'txtNumbersChartBCC
        '
        Me.txtNumbersChartBCC.AcceptsReturn = True
        Me.txtNumbersChartBCC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumbersChartBCC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumbersChartBCC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumbersChartBCC.Location = New System.Drawing.Point(183, 42)
        Me.txtNumbersChartBCC.MaxLength = 0
        Me.txtNumbersChartBCC.Name = "txtNumbersChartBCC"
        Me.txtNumbersChartBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumbersChartBCC.Size = New System.Drawing.Size(22, 20)
        Me.txtNumbersChartBCC.TabIndex = 28
        '
        'cmdNumbersChartBCC
        '
        Me.cmdNumbersChartBCC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNumbersChartBCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNumbersChartBCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNumbersChartBCC.Image = CType(resources.GetObject("cmdNumbersChartBCC.Image"), System.Drawing.Image)
        Me.cmdNumbersChartBCC.Location = New System.Drawing.Point(207, 42)
        Me.cmdNumbersChartBCC.Name = "cmdNumbersChartBCC"
        Me.cmdNumbersChartBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNumbersChartBCC.Size = New System.Drawing.Size(22, 19)
        Me.cmdNumbersChartBCC.TabIndex = 27
        Me.cmdNumbersChartBCC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNumbersChartBCC.UseVisualStyleBackColor = False
        '
        'txtNumbersChartBC
        '
        Me.txtNumbersChartBC.AcceptsReturn = True
        Me.txtNumbersChartBC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumbersChartBC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumbersChartBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumbersChartBC.Location = New System.Drawing.Point(183, 18)
        Me.txtNumbersChartBC.MaxLength = 0
        Me.txtNumbersChartBC.Name = "txtNumbersChartBC"
        Me.txtNumbersChartBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumbersChartBC.Size = New System.Drawing.Size(22, 20)
        Me.txtNumbersChartBC.TabIndex = 26
        '
        'cmdResetNumbersChart
        '
        Me.cmdResetNumbersChart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetNumbersChart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetNumbersChart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetNumbersChart.Location = New System.Drawing.Point(264, 42)
        Me.cmdResetNumbersChart.Name = "cmdResetNumbersChart"
        Me.cmdResetNumbersChart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetNumbersChart.Size = New System.Drawing.Size(67, 24)
        Me.cmdResetNumbersChart.TabIndex = 25
        Me.cmdResetNumbersChart.Text = "Reset"
        Me.cmdResetNumbersChart.UseVisualStyleBackColor = False
        '
        'lblNumbersChartTC
        '
        Me.lblNumbersChartTC.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumbersChartTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbersChartTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumbersChartTC.Location = New System.Drawing.Point(12, 69)
        Me.lblNumbersChartTC.Name = "lblNumbersChartTC"
        Me.lblNumbersChartTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumbersChartTC.Size = New System.Drawing.Size(169, 16)
        Me.lblNumbersChartTC.TabIndex = 34
        Me.lblNumbersChartTC.Text = "Text Color:"
        '
        'lblNumbersChartBCC
        '
        Me.lblNumbersChartBCC.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumbersChartBCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbersChartBCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumbersChartBCC.Location = New System.Drawing.Point(12, 45)
        Me.lblNumbersChartBCC.Name = "lblNumbersChartBCC"
        Me.lblNumbersChartBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumbersChartBCC.Size = New System.Drawing.Size(169, 19)
        Me.lblNumbersChartBCC.TabIndex = 33
        Me.lblNumbersChartBCC.Text = "Background color Cells:"
        '
        'lblNumbersChartBC
        '
        Me.lblNumbersChartBC.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumbersChartBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbersChartBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumbersChartBC.Location = New System.Drawing.Point(12, 21)
        Me.lblNumbersChartBC.Name = "lblNumbersChartBC"
        Me.lblNumbersChartBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumbersChartBC.Size = New System.Drawing.Size(169, 16)
        Me.lblNumbersChartBC.TabIndex = 32
        Me.lblNumbersChartBC.Text = "Background color:"
        '
        'fraBarChart
        '
        Me.fraBarChart.BackColor = System.Drawing.SystemColors.Control
        Me.fraBarChart.Controls.Add(Me.cmdResetBarChart)
        Me.fraBarChart.Controls.Add(Me.txtBarChartBC)
        Me.fraBarChart.Controls.Add(Me.cmdBarChartBCC)
        Me.fraBarChart.Controls.Add(Me.txtBarChartBCC)
        Me.fraBarChart.Controls.Add(Me.cmdBarChartBC)
        Me.fraBarChart.Controls.Add(Me.txtBarChartTC)
        Me.fraBarChart.Controls.Add(Me.cmdBarChartTC)
        Me.fraBarChart.Controls.Add(Me.lblBarChartBC)
        Me.fraBarChart.Controls.Add(Me.lblBarChartBCC)
        Me.fraBarChart.Controls.Add(Me.lblBarChartTC)
        Me.fraBarChart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBarChart.Location = New System.Drawing.Point(8, 196)
        Me.fraBarChart.Name = "fraBarChart"
        Me.fraBarChart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBarChart.Size = New System.Drawing.Size(390, 89)
        Me.fraBarChart.TabIndex = 35
        Me.fraBarChart.TabStop = False
        Me.fraBarChart.Text = "BarChart"
        '
        'cmdResetBarChart
        '
        Me.cmdResetBarChart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetBarChart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetBarChart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetBarChart.Location = New System.Drawing.Point(264, 44)
        Me.cmdResetBarChart.Name = "cmdResetBarChart"
        Me.cmdResetBarChart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetBarChart.Size = New System.Drawing.Size(67, 24)
        Me.cmdResetBarChart.TabIndex = 42
        Me.cmdResetBarChart.Text = "Reset"
        Me.cmdResetBarChart.UseVisualStyleBackColor = False
        '
        'txtBarChartBC
        '
        Me.txtBarChartBC.AcceptsReturn = True
        Me.txtBarChartBC.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarChartBC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBarChartBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBarChartBC.Location = New System.Drawing.Point(183, 18)
        Me.txtBarChartBC.MaxLength = 0
        Me.txtBarChartBC.Name = "txtBarChartBC"
        Me.txtBarChartBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBarChartBC.Size = New System.Drawing.Size(22, 20)
        Me.txtBarChartBC.TabIndex = 41
        '
        'cmdBarChartBCC
        '
        Me.cmdBarChartBCC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBarChartBCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBarChartBCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBarChartBCC.Image = CType(resources.GetObject("cmdBarChartBCC.Image"), System.Drawing.Image)
        Me.cmdBarChartBCC.Location = New System.Drawing.Point(207, 42)
        Me.cmdBarChartBCC.Name = "cmdBarChartBCC"
        Me.cmdBarChartBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBarChartBCC.Size = New System.Drawing.Size(22, 19)
        Me.cmdBarChartBCC.TabIndex = 40
        Me.cmdBarChartBCC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBarChartBCC.UseVisualStyleBackColor = False
        '
        'txtBarChartBCC
        '
        Me.txtBarChartBCC.AcceptsReturn = True
        Me.txtBarChartBCC.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarChartBCC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBarChartBCC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBarChartBCC.Location = New System.Drawing.Point(183, 42)
        Me.txtBarChartBCC.MaxLength = 0
        Me.txtBarChartBCC.Name = "txtBarChartBCC"
        Me.txtBarChartBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBarChartBCC.Size = New System.Drawing.Size(22, 20)
        Me.txtBarChartBCC.TabIndex = 39
        '
        'cmdBarChartBC
        '
        Me.cmdBarChartBC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBarChartBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBarChartBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBarChartBC.Image = CType(resources.GetObject("cmdBarChartBC.Image"), System.Drawing.Image)
        Me.cmdBarChartBC.Location = New System.Drawing.Point(207, 18)
        Me.cmdBarChartBC.Name = "cmdBarChartBC"
        Me.cmdBarChartBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBarChartBC.Size = New System.Drawing.Size(22, 19)
        Me.cmdBarChartBC.TabIndex = 38
        Me.cmdBarChartBC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBarChartBC.UseVisualStyleBackColor = False
        '
        'txtBarChartTC
        '
        Me.txtBarChartTC.AcceptsReturn = True
        Me.txtBarChartTC.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarChartTC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBarChartTC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBarChartTC.Location = New System.Drawing.Point(183, 66)
        Me.txtBarChartTC.MaxLength = 0
        Me.txtBarChartTC.Name = "txtBarChartTC"
        Me.txtBarChartTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBarChartTC.Size = New System.Drawing.Size(22, 20)
        Me.txtBarChartTC.TabIndex = 37
        '
        'cmdBarChartTC
        '
        Me.cmdBarChartTC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBarChartTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBarChartTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBarChartTC.Image = CType(resources.GetObject("cmdBarChartTC.Image"), System.Drawing.Image)
        Me.cmdBarChartTC.Location = New System.Drawing.Point(207, 66)
        Me.cmdBarChartTC.Name = "cmdBarChartTC"
        Me.cmdBarChartTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBarChartTC.Size = New System.Drawing.Size(22, 19)
        Me.cmdBarChartTC.TabIndex = 36
        Me.cmdBarChartTC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBarChartTC.UseVisualStyleBackColor = False
        '
        'lblBarChartBC
        '
        Me.lblBarChartBC.BackColor = System.Drawing.SystemColors.Control
        Me.lblBarChartBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBarChartBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarChartBC.Location = New System.Drawing.Point(12, 21)
        Me.lblBarChartBC.Name = "lblBarChartBC"
        Me.lblBarChartBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarChartBC.Size = New System.Drawing.Size(169, 16)
        Me.lblBarChartBC.TabIndex = 45
        Me.lblBarChartBC.Text = "Background color:"
        '
        'lblBarChartBCC
        '
        Me.lblBarChartBCC.BackColor = System.Drawing.SystemColors.Control
        Me.lblBarChartBCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBarChartBCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarChartBCC.Location = New System.Drawing.Point(12, 45)
        Me.lblBarChartBCC.Name = "lblBarChartBCC"
        Me.lblBarChartBCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarChartBCC.Size = New System.Drawing.Size(169, 19)
        Me.lblBarChartBCC.TabIndex = 44
        Me.lblBarChartBCC.Text = "Background color Cells:"
        '
        'lblBarChartTC
        '
        Me.lblBarChartTC.BackColor = System.Drawing.SystemColors.Control
        Me.lblBarChartTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBarChartTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarChartTC.Location = New System.Drawing.Point(12, 69)
        Me.lblBarChartTC.Name = "lblBarChartTC"
        Me.lblBarChartTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarChartTC.Size = New System.Drawing.Size(169, 16)
        Me.lblBarChartTC.TabIndex = 43
        Me.lblBarChartTC.Text = "Text Color:"
        '
        'frmPeriodontalOptions
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(427, 378)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.SSTabOption)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 19)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPeriodontalOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "ParodOptions"
        Me.SSTabOption.ResumeLayout(False)
        Me._SSTabOption_TabPage0.ResumeLayout(False)
        Me.fraExamine.ResumeLayout(False)
        Me.fraInv.ResumeLayout(False)
        Me.fraPLIGI.ResumeLayout(False)
        Me.fraExamineDeep.ResumeLayout(False)
        Me.fraMethod.ResumeLayout(False)
        Me.fraVoxit.ResumeLayout(False)
        Me._SSTabOption_TabPage1.ResumeLayout(False)
        Me.fraToothHistory.ResumeLayout(False)
        Me.fraToothHistory.PerformLayout()
        Me.fraNumbersChart.ResumeLayout(False)
        Me.fraNumbersChart.PerformLayout()
        Me.fraBarChart.ResumeLayout(False)
        Me.fraBarChart.PerformLayout()
        CType(Me.optMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSurface, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
#End Region
End Class
