Imports OPUS.UI.General
Partial Class frm_KjOrtBilder
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_KjOrtBilder))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdChange = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmd_rs2forward = New System.Windows.Forms.Button
        Me.cmd_rs2back = New System.Windows.Forms.Button
        Me.cmd_rs1forward = New System.Windows.Forms.Button
        Me.cmd_rs1back = New System.Windows.Forms.Button
        Me._txtDato_1 = New System.Windows.Forms.TextBox
        Me._txtDato_0 = New System.Windows.Forms.TextBox
        Me._txtTekst_1 = New System.Windows.Forms.TextBox
        Me._txtTekst_0 = New System.Windows.Forms.TextBox
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.lblDateSecond = New System.Windows.Forms.Label
        Me.lblCommentsSecond = New System.Windows.Forms.Label
        Me.lblDateFirst = New System.Windows.Forms.Label
        Me.lblCommentsFirst = New System.Windows.Forms.Label
        Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTekst = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(193, 370)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Lagre"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdChange
        '
        Me.cmdChange.BackColor = System.Drawing.Color.Transparent
        Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChange.Location = New System.Drawing.Point(16, 370)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChange.Size = New System.Drawing.Size(75, 23)
        Me.cmdChange.TabIndex = 8
        Me.cmdChange.Text = "&Mer..."
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(274, 370)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 10
        Me.cmdDelete.Text = "&Slett bilde"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.Transparent
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Location = New System.Drawing.Point(355, 370)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(75, 23)
        Me.cmdNew.TabIndex = 11
        Me.cmdNew.Text = "&Nytt bilde"
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(436, 370)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "&Lukk"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.cmd_rs2forward)
        Me.Frame1.Controls.Add(Me.cmd_rs2back)
        Me.Frame1.Controls.Add(Me.cmd_rs1forward)
        Me.Frame1.Controls.Add(Me.cmd_rs1back)
        Me.Frame1.Controls.Add(Me._txtDato_1)
        Me.Frame1.Controls.Add(Me._txtDato_0)
        Me.Frame1.Controls.Add(Me._txtTekst_1)
        Me.Frame1.Controls.Add(Me._txtTekst_0)
        Me.Frame1.Controls.Add(Me.Image2)
        Me.Frame1.Controls.Add(Me.Image1)
        Me.Frame1.Controls.Add(Me.lblDateSecond)
        Me.Frame1.Controls.Add(Me.lblCommentsSecond)
        Me.Frame1.Controls.Add(Me.lblDateFirst)
        Me.Frame1.Controls.Add(Me.lblCommentsFirst)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(6, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(513, 361)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'cmd_rs2forward
        '
        Me.cmd_rs2forward.BackColor = System.Drawing.Color.Transparent
        Me.cmd_rs2forward.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_rs2forward.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_rs2forward.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_rs2forward.Location = New System.Drawing.Point(481, 207)
        Me.cmd_rs2forward.Name = "cmd_rs2forward"
        Me.cmd_rs2forward.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_rs2forward.Size = New System.Drawing.Size(24, 23)
        Me.cmd_rs2forward.TabIndex = 6
        Me.cmd_rs2forward.Text = ">"
        Me.cmd_rs2forward.UseVisualStyleBackColor = False
        '
        'cmd_rs2back
        '
        Me.cmd_rs2back.BackColor = System.Drawing.Color.Transparent
        Me.cmd_rs2back.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_rs2back.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_rs2back.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_rs2back.Location = New System.Drawing.Point(456, 207)
        Me.cmd_rs2back.Name = "cmd_rs2back"
        Me.cmd_rs2back.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_rs2back.Size = New System.Drawing.Size(24, 23)
        Me.cmd_rs2back.TabIndex = 5
        Me.cmd_rs2back.Text = "<"
        Me.cmd_rs2back.UseVisualStyleBackColor = False
        '
        'cmd_rs1forward
        '
        Me.cmd_rs1forward.BackColor = System.Drawing.Color.Transparent
        Me.cmd_rs1forward.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_rs1forward.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_rs1forward.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_rs1forward.Location = New System.Drawing.Point(481, 31)
        Me.cmd_rs1forward.Name = "cmd_rs1forward"
        Me.cmd_rs1forward.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_rs1forward.Size = New System.Drawing.Size(24, 23)
        Me.cmd_rs1forward.TabIndex = 2
        Me.cmd_rs1forward.Text = ">"
        Me.cmd_rs1forward.UseVisualStyleBackColor = False
        '
        'cmd_rs1back
        '
        Me.cmd_rs1back.BackColor = System.Drawing.Color.Transparent
        Me.cmd_rs1back.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_rs1back.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_rs1back.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_rs1back.Location = New System.Drawing.Point(456, 31)
        Me.cmd_rs1back.Name = "cmd_rs1back"
        Me.cmd_rs1back.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_rs1back.Size = New System.Drawing.Size(24, 23)
        Me.cmd_rs1back.TabIndex = 1
        Me.cmd_rs1back.Text = "<"
        Me.cmd_rs1back.UseVisualStyleBackColor = False
        '
        '_txtDato_1
        '
        Me._txtDato_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDato_1, True)
        Me._txtDato_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtDato_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDato_1, FieldType.Numeric)
        Me._txtDato_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDato_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me._txtDato_1, CType(1, Short))
        Me._txtDato_1.Location = New System.Drawing.Point(232, 208)
        Me._txtDato_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtDato_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDato_1, 0)
        Me._txtDato_1.Name = "_txtDato_1"
        Me._txtDato_1.ReadOnly = True
        Me._txtDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDato_1.Size = New System.Drawing.Size(129, 20)
        Me._txtDato_1.TabIndex = 4
        '
        '_txtDato_0
        '
        Me._txtDato_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDato_0, True)
        Me._txtDato_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtDato_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDato_0, FieldType.Numeric)
        Me._txtDato_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDato_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me._txtDato_0, CType(0, Short))
        Me._txtDato_0.Location = New System.Drawing.Point(232, 32)
        Me._txtDato_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtDato_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDato_0, 0)
        Me._txtDato_0.Name = "_txtDato_0"
        Me._txtDato_0.ReadOnly = True
        Me._txtDato_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDato_0.Size = New System.Drawing.Size(129, 20)
        Me._txtDato_0.TabIndex = 0
        '
        '_txtTekst_1
        '
        Me._txtTekst_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTekst_1, True)
        Me._txtTekst_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtTekst_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTekst_1, FieldType.Numeric)
        Me._txtTekst_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTekst_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTekst.SetIndex(Me._txtTekst_1, CType(1, Short))
        Me._txtTekst_1.Location = New System.Drawing.Point(232, 248)
        Me._txtTekst_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtTekst_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTekst_1, 0)
        Me._txtTekst_1.Multiline = True
        Me._txtTekst_1.Name = "_txtTekst_1"
        Me._txtTekst_1.ReadOnly = True
        Me._txtTekst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTekst_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtTekst_1.Size = New System.Drawing.Size(273, 105)
        Me._txtTekst_1.TabIndex = 7
        '
        '_txtTekst_0
        '
        Me._txtTekst_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTekst_0, True)
        Me._txtTekst_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTekst_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTekst_0, FieldType.Numeric)
        Me._txtTekst_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTekst_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTekst.SetIndex(Me._txtTekst_0, CType(0, Short))
        Me._txtTekst_0.Location = New System.Drawing.Point(232, 72)
        Me._txtTekst_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtTekst_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTekst_0, 0)
        Me._txtTekst_0.Multiline = True
        Me._txtTekst_0.Name = "_txtTekst_0"
        Me._txtTekst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTekst_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtTekst_0.Size = New System.Drawing.Size(273, 105)
        Me._txtTekst_0.TabIndex = 3
        '
        'Image2
        '
        Me.Image2.BackColor = System.Drawing.SystemColors.Window
        Me.Image2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Location = New System.Drawing.Point(8, 192)
        Me.Image2.Name = "Image2"
        Me.Image2.Size = New System.Drawing.Size(217, 161)
        Me.Image2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Image2.TabIndex = 17
        Me.Image2.TabStop = False
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.SystemColors.Window
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Location = New System.Drawing.Point(8, 16)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(217, 161)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Image1.TabIndex = 18
        Me.Image1.TabStop = False
        '
        'lblDateSecond
        '
        Me.lblDateSecond.BackColor = System.Drawing.Color.Transparent
        Me.lblDateSecond.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateSecond.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateSecond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateSecond.Location = New System.Drawing.Point(232, 192)
        Me.lblDateSecond.Name = "lblDateSecond"
        Me.lblDateSecond.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateSecond.Size = New System.Drawing.Size(49, 17)
        Me.lblDateSecond.TabIndex = 9
        Me.lblDateSecond.Text = "Dato"
        '
        'lblCommentsSecond
        '
        Me.lblCommentsSecond.BackColor = System.Drawing.Color.Transparent
        Me.lblCommentsSecond.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCommentsSecond.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommentsSecond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCommentsSecond.Location = New System.Drawing.Point(232, 232)
        Me.lblCommentsSecond.Name = "lblCommentsSecond"
        Me.lblCommentsSecond.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCommentsSecond.Size = New System.Drawing.Size(105, 17)
        Me.lblCommentsSecond.TabIndex = 8
        Me.lblCommentsSecond.Text = "Kommentarer"
        '
        'lblDateFirst
        '
        Me.lblDateFirst.BackColor = System.Drawing.Color.Transparent
        Me.lblDateFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateFirst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateFirst.Location = New System.Drawing.Point(232, 16)
        Me.lblDateFirst.Name = "lblDateFirst"
        Me.lblDateFirst.Size = New System.Drawing.Size(49, 17)
        Me.lblDateFirst.TabIndex = 6
        Me.lblDateFirst.Text = "Dato"
        '
        'lblCommentsFirst
        '
        Me.lblCommentsFirst.BackColor = System.Drawing.Color.Transparent
        Me.lblCommentsFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCommentsFirst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommentsFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCommentsFirst.Location = New System.Drawing.Point(232, 56)
        Me.lblCommentsFirst.Name = "lblCommentsFirst"
        Me.lblCommentsFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCommentsFirst.Size = New System.Drawing.Size(105, 17)
        Me.lblCommentsFirst.TabIndex = 5
        Me.lblCommentsFirst.Text = "Kommentarer"
        '
        'frm_KjOrtBilder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(526, 405)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdChange)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Frame1)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_KjOrtBilder"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bilderegister for Kjeveortopedisk behandling"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTekst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdChange As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmd_rs2forward As System.Windows.Forms.Button
	Public WithEvents cmd_rs2back As System.Windows.Forms.Button
	Public WithEvents cmd_rs1forward As System.Windows.Forms.Button
	Public WithEvents cmd_rs1back As System.Windows.Forms.Button
    Public WithEvents _txtDato_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtDato_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtTekst_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtTekst_0 As System.Windows.Forms.TextBox
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents lblDateSecond As System.Windows.Forms.Label
    Public WithEvents lblCommentsSecond As System.Windows.Forms.Label
    Public WithEvents lblDateFirst As System.Windows.Forms.Label
    Public WithEvents lblCommentsFirst As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtTekst As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
