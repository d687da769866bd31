Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Class FaktHist
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FaktHist))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraSEFHP = New OPUS.UI.General.OpusGroupBox()
		Me.txtSEFHP = New OPUS.UI.General.OpusTextBox()
		Me._optSEFHP_3 = New OPUS.UI.General.OpusRadioButton()
		Me._optSEFHP_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optSEFHP_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optSEFHP_0 = New OPUS.UI.General.OpusRadioButton()
		Me.cmdSaveSEFHP = New OPUS.UI.General.OpusButton()
		Me.lblSEFHPComment = New OPUS.UI.General.OpusLabel()
		Me.fraDKdanmark = New OPUS.UI.General.OpusGroupBox()
		Me.chkDKNewMember = New OPUS.UI.General.OpusCheckBox()
		Me.cmdSave = New OPUS.UI.General.OpusButton()
		Me.fraDKCorrectionCode = New OPUS.UI.General.OpusGroupBox()
		Me._optCorrectionCode_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optCorrectionCode_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optCorrectionCode_0 = New OPUS.UI.General.OpusRadioButton()
		Me.fraDKSend = New OPUS.UI.General.OpusGroupBox()
		Me._optDKdanmark_0 = New OPUS.UI.General.OpusRadioButton()
		Me._optDKdanmark_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optDKdanmark_2 = New OPUS.UI.General.OpusRadioButton()
		Me.MainPanel = New OPUS.UI.General.OpusPanel()
		Me.cmdPrint = New OPUS.UI.General.OpusButton()
		Me.LukkPB = New OPUS.UI.General.OpusButton()
		Me.lblBetInfo = New OPUS.UI.General.OpusLabel()
		Me.optCorrectionCode = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.optDKdanmark = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.optSEFHP = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraSEFHP.SuspendLayout()
		Me.fraDKdanmark.SuspendLayout()
		Me.fraDKCorrectionCode.SuspendLayout()
		Me.fraDKSend.SuspendLayout()
		Me.MainPanel.SuspendLayout()
		CType(Me.optCorrectionCode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optDKdanmark, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optSEFHP, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraSEFHP
		'
		Me.fraSEFHP.Controls.Add(Me.txtSEFHP)
		Me.fraSEFHP.Controls.Add(Me._optSEFHP_3)
		Me.fraSEFHP.Controls.Add(Me._optSEFHP_2)
		Me.fraSEFHP.Controls.Add(Me._optSEFHP_1)
		Me.fraSEFHP.Controls.Add(Me._optSEFHP_0)
		Me.fraSEFHP.Controls.Add(Me.cmdSaveSEFHP)
		Me.fraSEFHP.Controls.Add(Me.lblSEFHPComment)
		Me.fraSEFHP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSEFHP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSEFHP.Location = New System.Drawing.Point(4, 4)
		Me.fraSEFHP.Name = "fraSEFHP"
		Me.fraSEFHP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSEFHP.Size = New System.Drawing.Size(397, 89)
		Me.fraSEFHP.TabIndex = 16
		Me.fraSEFHP.TabStop = False
		Me.fraSEFHP.Text = "Status förhandsprövning"
		Me.fraSEFHP.Visible = False
		'
		'txtSEFHP
		'
		Me.txtSEFHP.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSEFHP, True)
		Me.txtSEFHP.BackColor = System.Drawing.SystemColors.Window
		Me.txtSEFHP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSEFHP, OPUS.UI.General.FieldType.Standard)
		Me.txtSEFHP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSEFHP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSEFHP.Location = New System.Drawing.Point(168, 27)
		Me.txtSEFHP.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtSEFHP, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSEFHP, 0)
		Me.txtSEFHP.Multiline = True
		Me.txtSEFHP.Name = "txtSEFHP"
		Me.txtSEFHP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSEFHP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSEFHP.Size = New System.Drawing.Size(145, 55)
		Me.txtSEFHP.TabIndex = 23
		'
		'_optSEFHP_3
		'
		Me._optSEFHP_3.BackColor = System.Drawing.Color.Transparent
		Me._optSEFHP_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSEFHP_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSEFHP_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSEFHP.SetIndex(Me._optSEFHP_3, CType(3, Short))
		Me._optSEFHP_3.Location = New System.Drawing.Point(8, 64)
		Me._optSEFHP_3.Name = "_optSEFHP_3"
		Me._optSEFHP_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSEFHP_3.Size = New System.Drawing.Size(153, 17)
		Me._optSEFHP_3.TabIndex = 21
		Me._optSEFHP_3.TabStop = True
		Me._optSEFHP_3.Text = "Godkänd med restriktioner"
		Me._optSEFHP_3.UseVisualStyleBackColor = False
		'
		'_optSEFHP_2
		'
		Me._optSEFHP_2.BackColor = System.Drawing.Color.Transparent
		Me._optSEFHP_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSEFHP_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSEFHP_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSEFHP.SetIndex(Me._optSEFHP_2, CType(2, Short))
		Me._optSEFHP_2.Location = New System.Drawing.Point(8, 48)
		Me._optSEFHP_2.Name = "_optSEFHP_2"
		Me._optSEFHP_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSEFHP_2.Size = New System.Drawing.Size(153, 17)
		Me._optSEFHP_2.TabIndex = 20
		Me._optSEFHP_2.TabStop = True
		Me._optSEFHP_2.Text = "Godkänd"
		Me._optSEFHP_2.UseVisualStyleBackColor = False
		'
		'_optSEFHP_1
		'
		Me._optSEFHP_1.BackColor = System.Drawing.Color.Transparent
		Me._optSEFHP_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSEFHP_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSEFHP_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSEFHP.SetIndex(Me._optSEFHP_1, CType(1, Short))
		Me._optSEFHP_1.Location = New System.Drawing.Point(8, 32)
		Me._optSEFHP_1.Name = "_optSEFHP_1"
		Me._optSEFHP_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSEFHP_1.Size = New System.Drawing.Size(153, 17)
		Me._optSEFHP_1.TabIndex = 19
		Me._optSEFHP_1.TabStop = True
		Me._optSEFHP_1.Text = "Icke godkänd"
		Me._optSEFHP_1.UseVisualStyleBackColor = False
		'
		'_optSEFHP_0
		'
		Me._optSEFHP_0.BackColor = System.Drawing.Color.Transparent
		Me._optSEFHP_0.Checked = True
		Me._optSEFHP_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSEFHP_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSEFHP_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSEFHP.SetIndex(Me._optSEFHP_0, CType(0, Short))
		Me._optSEFHP_0.Location = New System.Drawing.Point(8, 16)
		Me._optSEFHP_0.Name = "_optSEFHP_0"
		Me._optSEFHP_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSEFHP_0.Size = New System.Drawing.Size(153, 17)
		Me._optSEFHP_0.TabIndex = 18
		Me._optSEFHP_0.TabStop = True
		Me._optSEFHP_0.Text = "Pågående"
		Me._optSEFHP_0.UseVisualStyleBackColor = False
		'
		'cmdSaveSEFHP
		'
		Me.cmdSaveSEFHP.BackColor = System.Drawing.Color.Transparent
		Me.cmdSaveSEFHP.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveSEFHP.DockingControl = Nothing
		Me.cmdSaveSEFHP.Enabled = False
		Me.PermissionProvider.SetEntity(Me.cmdSaveSEFHP, CType(0, OPUS.Main.Entity))
		Me.cmdSaveSEFHP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveSEFHP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveSEFHP.Location = New System.Drawing.Point(316, 60)
		Me.cmdSaveSEFHP.Name = "cmdSaveSEFHP"
		Me.PermissionProvider.SetPermission(Me.cmdSaveSEFHP, CType(0, OPUS.Main.Permission))
		Me.cmdSaveSEFHP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveSEFHP.Size = New System.Drawing.Size(75, 23)
		Me.cmdSaveSEFHP.TabIndex = 17
		Me.cmdSaveSEFHP.Text = "Spara"
		Me.cmdSaveSEFHP.UseVisualStyleBackColor = False
		'
		'lblSEFHPComment
		'
		Me.lblSEFHPComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSEFHPComment.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSEFHPComment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSEFHPComment.Location = New System.Drawing.Point(168, 10)
		Me.lblSEFHPComment.Name = "lblSEFHPComment"
		Me.lblSEFHPComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSEFHPComment.Size = New System.Drawing.Size(225, 11)
		Me.lblSEFHPComment.TabIndex = 22
		Me.lblSEFHPComment.Text = "Kommentar:"
		'
		'fraDKdanmark
		'
		Me.fraDKdanmark.Controls.Add(Me.chkDKNewMember)
		Me.fraDKdanmark.Controls.Add(Me.cmdSave)
		Me.fraDKdanmark.Controls.Add(Me.fraDKCorrectionCode)
		Me.fraDKdanmark.Controls.Add(Me.fraDKSend)
		Me.fraDKdanmark.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDKdanmark.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraDKdanmark.Location = New System.Drawing.Point(4, 4)
		Me.fraDKdanmark.Name = "fraDKdanmark"
		Me.fraDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDKdanmark.Size = New System.Drawing.Size(397, 89)
		Me.fraDKdanmark.TabIndex = 5
		Me.fraDKdanmark.TabStop = False
		Me.fraDKdanmark.Text = """danmark"""
		Me.fraDKdanmark.Visible = False
		'
		'chkDKNewMember
		'
		Me.chkDKNewMember.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDKNewMember.DockingControl = Nothing
		Me.chkDKNewMember.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDKNewMember.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDKNewMember.Location = New System.Drawing.Point(284, 28)
		Me.chkDKNewMember.Name = "chkDKNewMember"
		Me.chkDKNewMember.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDKNewMember.Size = New System.Drawing.Size(97, 17)
		Me.chkDKNewMember.TabIndex = 15
		Me.chkDKNewMember.Text = "Nyt medlem"
		Me.chkDKNewMember.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.DockingControl = Nothing
		Me.cmdSave.Enabled = False
		Me.PermissionProvider.SetEntity(Me.cmdSave, CType(0, OPUS.Main.Entity))
		Me.cmdSave.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Location = New System.Drawing.Point(316, 60)
		Me.cmdSave.Name = "cmdSave"
		Me.PermissionProvider.SetPermission(Me.cmdSave, CType(0, OPUS.Main.Permission))
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(69, 21)
		Me.cmdSave.TabIndex = 14
		Me.cmdSave.Text = "Save"
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'fraDKCorrectionCode
		'
		Me.fraDKCorrectionCode.Controls.Add(Me._optCorrectionCode_2)
		Me.fraDKCorrectionCode.Controls.Add(Me._optCorrectionCode_1)
		Me.fraDKCorrectionCode.Controls.Add(Me._optCorrectionCode_0)
		Me.fraDKCorrectionCode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDKCorrectionCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraDKCorrectionCode.Location = New System.Drawing.Point(180, 16)
		Me.fraDKCorrectionCode.Name = "fraDKCorrectionCode"
		Me.fraDKCorrectionCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDKCorrectionCode.Size = New System.Drawing.Size(101, 65)
		Me.fraDKCorrectionCode.TabIndex = 10
		Me.fraDKCorrectionCode.TabStop = False
		Me.fraDKCorrectionCode.Text = "Betalt af"
		'
		'_optCorrectionCode_2
		'
		Me._optCorrectionCode_2.BackColor = System.Drawing.SystemColors.Control
		Me._optCorrectionCode_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCorrectionCode_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCorrectionCode_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCorrectionCode.SetIndex(Me._optCorrectionCode_2, CType(2, Short))
		Me._optCorrectionCode_2.Location = New System.Drawing.Point(4, 48)
		Me._optCorrectionCode_2.Name = "_optCorrectionCode_2"
		Me._optCorrectionCode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCorrectionCode_2.Size = New System.Drawing.Size(93, 13)
		Me._optCorrectionCode_2.TabIndex = 13
		Me._optCorrectionCode_2.TabStop = True
		Me._optCorrectionCode_2.Text = "Kommunen"
		Me._optCorrectionCode_2.UseVisualStyleBackColor = False
		'
		'_optCorrectionCode_1
		'
		Me._optCorrectionCode_1.BackColor = System.Drawing.SystemColors.Control
		Me._optCorrectionCode_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCorrectionCode_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCorrectionCode_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCorrectionCode.SetIndex(Me._optCorrectionCode_1, CType(1, Short))
		Me._optCorrectionCode_1.Location = New System.Drawing.Point(4, 32)
		Me._optCorrectionCode_1.Name = "_optCorrectionCode_1"
		Me._optCorrectionCode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCorrectionCode_1.Size = New System.Drawing.Size(93, 13)
		Me._optCorrectionCode_1.TabIndex = 12
		Me._optCorrectionCode_1.TabStop = True
		Me._optCorrectionCode_1.Text = "Forsikringssel."
		Me._optCorrectionCode_1.UseVisualStyleBackColor = False
		'
		'_optCorrectionCode_0
		'
		Me._optCorrectionCode_0.BackColor = System.Drawing.SystemColors.Control
		Me._optCorrectionCode_0.Checked = True
		Me._optCorrectionCode_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCorrectionCode_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCorrectionCode_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCorrectionCode.SetIndex(Me._optCorrectionCode_0, CType(0, Short))
		Me._optCorrectionCode_0.Location = New System.Drawing.Point(4, 16)
		Me._optCorrectionCode_0.Name = "_optCorrectionCode_0"
		Me._optCorrectionCode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCorrectionCode_0.Size = New System.Drawing.Size(93, 13)
		Me._optCorrectionCode_0.TabIndex = 11
		Me._optCorrectionCode_0.TabStop = True
		Me._optCorrectionCode_0.Text = "Pasienten"
		Me._optCorrectionCode_0.UseVisualStyleBackColor = False
		'
		'fraDKSend
		'
		Me.fraDKSend.Controls.Add(Me._optDKdanmark_0)
		Me.fraDKSend.Controls.Add(Me._optDKdanmark_1)
		Me.fraDKSend.Controls.Add(Me._optDKdanmark_2)
		Me.fraDKSend.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDKSend.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraDKSend.Location = New System.Drawing.Point(8, 16)
		Me.fraDKSend.Name = "fraDKSend"
		Me.fraDKSend.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDKSend.Size = New System.Drawing.Size(169, 66)
		Me.fraDKSend.TabIndex = 6
		Me.fraDKSend.TabStop = False
		Me.fraDKSend.Text = "Send til ""danmark"""
		'
		'_optDKdanmark_0
		'
		Me._optDKdanmark_0.BackColor = System.Drawing.SystemColors.Control
		Me._optDKdanmark_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDKdanmark_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDKdanmark_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDKdanmark.SetIndex(Me._optDKdanmark_0, CType(0, Short))
		Me._optDKdanmark_0.Location = New System.Drawing.Point(4, 17)
		Me._optDKdanmark_0.Name = "_optDKdanmark_0"
		Me._optDKdanmark_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDKdanmark_0.Size = New System.Drawing.Size(121, 13)
		Me._optDKdanmark_0.TabIndex = 9
		Me._optDKdanmark_0.TabStop = True
		Me._optDKdanmark_0.Text = "Ja"
		Me._optDKdanmark_0.UseVisualStyleBackColor = False
		'
		'_optDKdanmark_1
		'
		Me._optDKdanmark_1.BackColor = System.Drawing.SystemColors.Control
		Me._optDKdanmark_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDKdanmark_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDKdanmark_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDKdanmark.SetIndex(Me._optDKdanmark_1, CType(1, Short))
		Me._optDKdanmark_1.Location = New System.Drawing.Point(4, 32)
		Me._optDKdanmark_1.Name = "_optDKdanmark_1"
		Me._optDKdanmark_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDKdanmark_1.Size = New System.Drawing.Size(149, 13)
		Me._optDKdanmark_1.TabIndex = 8
		Me._optDKdanmark_1.TabStop = True
		Me._optDKdanmark_1.Text = "Ja,vent med betaling"
		Me._optDKdanmark_1.UseVisualStyleBackColor = False
		'
		'_optDKdanmark_2
		'
		Me._optDKdanmark_2.BackColor = System.Drawing.SystemColors.Control
		Me._optDKdanmark_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDKdanmark_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDKdanmark_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDKdanmark.SetIndex(Me._optDKdanmark_2, CType(2, Short))
		Me._optDKdanmark_2.Location = New System.Drawing.Point(4, 48)
		Me._optDKdanmark_2.Name = "_optDKdanmark_2"
		Me._optDKdanmark_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDKdanmark_2.Size = New System.Drawing.Size(161, 13)
		Me._optDKdanmark_2.TabIndex = 7
		Me._optDKdanmark_2.TabStop = True
		Me._optDKdanmark_2.Text = "Nei , pasienten sender selv"
		Me._optDKdanmark_2.UseVisualStyleBackColor = False
		'
		'MainPanel
		'
		Me.MainPanel.BackColor = System.Drawing.Color.Transparent
		Me.MainPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.MainPanel.Controls.Add(Me.cmdPrint)
		Me.MainPanel.Controls.Add(Me.LukkPB)
		Me.MainPanel.Controls.Add(Me.lblBetInfo)
		Me.MainPanel.Cursor = System.Windows.Forms.Cursors.Default
		Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.MainPanel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.MainPanel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MainPanel.Location = New System.Drawing.Point(0, 295)
		Me.MainPanel.Name = "MainPanel"
		Me.MainPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MainPanel.Size = New System.Drawing.Size(620, 30)
		Me.MainPanel.TabIndex = 0
		Me.MainPanel.TabStop = True
		'
		'cmdPrint
		'
		Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.cmdPrint, CType(0, OPUS.Main.Entity))
		Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
		Me.cmdPrint.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Behind
		Me.cmdPrint.Location = New System.Drawing.Point(509, 2)
		Me.cmdPrint.Name = "cmdPrint"
		Me.PermissionProvider.SetPermission(Me.cmdPrint, CType(0, OPUS.Main.Permission))
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(24, 23)
		Me.cmdPrint.TabIndex = 14
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'LukkPB
		'
		Me.LukkPB.BackColor = System.Drawing.Color.Transparent
		Me.LukkPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.LukkPB.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.LukkPB, CType(0, OPUS.Main.Entity))
		Me.LukkPB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LukkPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LukkPB.Location = New System.Drawing.Point(538, 2)
		Me.LukkPB.Name = "LukkPB"
		Me.PermissionProvider.SetPermission(Me.LukkPB, CType(0, OPUS.Main.Permission))
		Me.LukkPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LukkPB.Size = New System.Drawing.Size(75, 23)
		Me.LukkPB.TabIndex = 2
		Me.LukkPB.Text = "&Lukk"
		Me.LukkPB.UseVisualStyleBackColor = False
		'
		'lblBetInfo
		'
		Me.lblBetInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBetInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBetInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblBetInfo.Location = New System.Drawing.Point(8, 6)
		Me.lblBetInfo.Name = "lblBetInfo"
		Me.lblBetInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBetInfo.Size = New System.Drawing.Size(495, 17)
		Me.lblBetInfo.TabIndex = 4
		'
		'TDBGrid
		'
		Me.TDBGrid.ExtendRightColumn = True
		Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
		Me.TDBGrid.Location = New System.Drawing.Point(2, 4)
		Me.TDBGrid.Name = "TDBGrid"
		Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGrid.PreviewInfo.ZoomFactor = 75
		Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGrid.Size = New System.Drawing.Size(613, 226)
		Me.TDBGrid.TabIndex = 19
		Me.TDBGrid.Text = "TDBGrid"
		Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
		'
		'FaktHist
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(620, 325)
		Me.Controls.Add(Me.fraSEFHP)
		Me.Controls.Add(Me.fraDKdanmark)
		Me.Controls.Add(Me.MainPanel)
		Me.Controls.Add(Me.TDBGrid)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(5, 96)
		Me.Name = "FaktHist"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Historikk for faktura"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraSEFHP.ResumeLayout(False)
		Me.fraSEFHP.PerformLayout()
		Me.fraDKdanmark.ResumeLayout(False)
		Me.fraDKCorrectionCode.ResumeLayout(False)
		Me.fraDKSend.ResumeLayout(False)
		Me.MainPanel.ResumeLayout(False)
		CType(Me.optCorrectionCode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optDKdanmark, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optSEFHP, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtSEFHP As OPUS.UI.General.OpusTextBox
	Public WithEvents _optSEFHP_3 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optSEFHP_2 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optSEFHP_1 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optSEFHP_0 As OPUS.UI.General.OpusRadioButton
	Public WithEvents cmdSaveSEFHP As OPUS.UI.General.OpusButton
	Public WithEvents lblSEFHPComment As OPUS.UI.General.OpusLabel
	Public WithEvents fraSEFHP As OPUS.UI.General.OpusGroupBox
	Public WithEvents chkDKNewMember As OPUS.UI.General.OpusCheckBox
	Public WithEvents cmdSave As OPUS.UI.General.OpusButton
	Public WithEvents _optCorrectionCode_2 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optCorrectionCode_1 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optCorrectionCode_0 As OPUS.UI.General.OpusRadioButton
	Public WithEvents fraDKCorrectionCode As OPUS.UI.General.OpusGroupBox
	Public WithEvents _optDKdanmark_0 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optDKdanmark_1 As OPUS.UI.General.OpusRadioButton
	Public WithEvents _optDKdanmark_2 As OPUS.UI.General.OpusRadioButton
	Public WithEvents fraDKSend As OPUS.UI.General.OpusGroupBox
	Public WithEvents fraDKdanmark As OPUS.UI.General.OpusGroupBox
	Public WithEvents LukkPB As OPUS.UI.General.OpusButton
	Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
	Public WithEvents lblBetInfo As OPUS.UI.General.OpusLabel
	Public WithEvents MainPanel As OPUS.UI.General.OpusPanel
	Public WithEvents optCorrectionCode As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optDKdanmark As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optSEFHP As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
#End Region 
End Class
End Namespace
