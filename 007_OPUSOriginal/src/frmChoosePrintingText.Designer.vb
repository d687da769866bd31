<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChoosePrintingText
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New OPUS.UI.General.OpusButton
		Me.fraBottom = New OPUS.UI.General.OpusGroupBox
		Me.lstBottom = New OPUS.UI.General.OpusListBox
		Me.txtBottom = New OPUS.UI.General.OpusTextBox
		Me.lblLstBottom = New OPUS.UI.General.OpusLabel
		Me.lblTextBottom = New OPUS.UI.General.OpusLabel
		Me.fraHead = New OPUS.UI.General.OpusGroupBox
		Me.txtHead = New OPUS.UI.General.OpusTextBox
		Me.lstHead = New OPUS.UI.General.OpusListBox
		Me.lblTextHead = New OPUS.UI.General.OpusLabel
		Me.lblLstHead = New OPUS.UI.General.OpusLabel
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraBottom.SuspendLayout()
		Me.fraHead.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.PermissionProvider.SetEntity(Me.cmdOK, OPUS.Main.Entity.noneAktuellt)
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(427, 288)
		Me.cmdOK.Name = "cmdOK"
		Me.PermissionProvider.SetPermission(Me.cmdOK, OPUS.Main.Permission.availableAktuellt)
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(97, 25)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.fraBottom.BackColor = System.Drawing.Color.Transparent
		Me.fraBottom.Controls.Add(Me.lstBottom)
		Me.fraBottom.Controls.Add(Me.txtBottom)
		Me.fraBottom.Controls.Add(Me.lblLstBottom)
		Me.fraBottom.Controls.Add(Me.lblTextBottom)
		Me.fraBottom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBottom.Location = New System.Drawing.Point(7, 144)
		Me.fraBottom.Name = "fraBottom"
		Me.fraBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBottom.Size = New System.Drawing.Size(521, 129)
		Me.fraBottom.TabIndex = 5
		Me.fraBottom.TabStop = False
		Me.fraBottom.Text = "Avsluttende tekst"
		Me.lstBottom.BackColor = System.Drawing.SystemColors.Window
		Me.lstBottom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstBottom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstBottom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstBottom.ItemHeight = 14
		Me.lstBottom.Location = New System.Drawing.Point(16, 32)
		Me.lstBottom.Name = "lstBottom"
		Me.lstBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstBottom.Size = New System.Drawing.Size(209, 74)
		Me.lstBottom.TabIndex = 2
		Me.txtBottom.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtBottom, True)
		Me.txtBottom.BackColor = System.Drawing.SystemColors.Window
		Me.txtBottom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtBottom, OPUS.UI.General.FieldType.Varchar)
		Me.txtBottom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBottom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBottom.Location = New System.Drawing.Point(240, 32)
		Me.txtBottom.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtBottom, 0)
		Me.ErrorProvider.SetMinSize(Me.txtBottom, 0)
		Me.txtBottom.Multiline = True
		Me.txtBottom.Name = "txtBottom"
		Me.txtBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBottom.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtBottom.Size = New System.Drawing.Size(265, 81)
		Me.txtBottom.TabIndex = 3
		Me.lblLstBottom.BackColor = System.Drawing.Color.Transparent
		Me.lblLstBottom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLstBottom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLstBottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLstBottom.Location = New System.Drawing.Point(19, 14)
		Me.lblLstBottom.Name = "lblLstBottom"
		Me.lblLstBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLstBottom.Size = New System.Drawing.Size(209, 17)
		Me.lblLstBottom.TabIndex = 9
		Me.lblLstBottom.Text = "Velg:"
		Me.lblTextBottom.BackColor = System.Drawing.Color.Transparent
		Me.lblTextBottom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextBottom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTextBottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextBottom.Location = New System.Drawing.Point(243, 14)
		Me.lblTextBottom.Name = "lblTextBottom"
		Me.lblTextBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextBottom.Size = New System.Drawing.Size(265, 17)
		Me.lblTextBottom.TabIndex = 8
		Me.lblTextBottom.Text = "Tekst:"
		Me.fraHead.BackColor = System.Drawing.Color.Transparent
		Me.fraHead.Controls.Add(Me.txtHead)
		Me.fraHead.Controls.Add(Me.lstHead)
		Me.fraHead.Controls.Add(Me.lblTextHead)
		Me.fraHead.Controls.Add(Me.lblLstHead)
		Me.fraHead.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraHead.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraHead.Location = New System.Drawing.Point(7, 8)
		Me.fraHead.Name = "fraHead"
		Me.fraHead.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHead.Size = New System.Drawing.Size(521, 129)
		Me.fraHead.TabIndex = 0
		Me.fraHead.TabStop = False
		Me.fraHead.Text = "Innledende tekst"
		Me.txtHead.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtHead, True)
		Me.txtHead.BackColor = System.Drawing.SystemColors.Window
		Me.txtHead.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtHead, OPUS.UI.General.FieldType.Varchar)
		Me.txtHead.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHead.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHead.Location = New System.Drawing.Point(240, 32)
		Me.txtHead.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtHead, 0)
		Me.ErrorProvider.SetMinSize(Me.txtHead, 0)
		Me.txtHead.Multiline = True
		Me.txtHead.Name = "txtHead"
		Me.txtHead.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHead.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtHead.Size = New System.Drawing.Size(265, 81)
		Me.txtHead.TabIndex = 1
		Me.lstHead.BackColor = System.Drawing.SystemColors.Window
		Me.lstHead.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstHead.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstHead.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstHead.ItemHeight = 14
		Me.lstHead.Location = New System.Drawing.Point(16, 32)
		Me.lstHead.Name = "lstHead"
		Me.lstHead.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstHead.Size = New System.Drawing.Size(209, 74)
		Me.lstHead.TabIndex = 0
		Me.lblTextHead.BackColor = System.Drawing.Color.Transparent
		Me.lblTextHead.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextHead.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTextHead.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextHead.Location = New System.Drawing.Point(242, 14)
		Me.lblTextHead.Name = "lblTextHead"
		Me.lblTextHead.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextHead.Size = New System.Drawing.Size(265, 17)
		Me.lblTextHead.TabIndex = 4
		Me.lblTextHead.Text = "Tekst:"
		Me.lblLstHead.BackColor = System.Drawing.Color.Transparent
		Me.lblLstHead.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLstHead.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLstHead.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLstHead.Location = New System.Drawing.Point(19, 14)
		Me.lblLstHead.Name = "lblLstHead"
		Me.lblLstHead.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLstHead.Size = New System.Drawing.Size(209, 17)
		Me.lblLstHead.TabIndex = 3
		Me.lblLstHead.Text = "Velg:"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(536, 325)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(fraBottom)
		Me.Controls.Add(fraHead)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmChoosePrintingText"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Velg utskriftstekst"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraBottom.ResumeLayout(False)
		Me.fraHead.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents lstBottom As OPUS.UI.General.OpusListBox
	Public WithEvents txtBottom As OPUS.UI.General.OpusTextBox
	Public WithEvents lblLstBottom As OPUS.UI.General.OpusLabel
	Public WithEvents lblTextBottom As OPUS.UI.General.OpusLabel
	Public WithEvents fraBottom As OPUS.UI.General.OpusGroupBox
	Public WithEvents txtHead As OPUS.UI.General.OpusTextBox
	Public WithEvents lstHead As OPUS.UI.General.OpusListBox
	Public WithEvents lblTextHead As OPUS.UI.General.OpusLabel
	Public WithEvents lblLstHead As OPUS.UI.General.OpusLabel
	Public WithEvents fraHead As OPUS.UI.General.OpusGroupBox
#End Region 
End Class
