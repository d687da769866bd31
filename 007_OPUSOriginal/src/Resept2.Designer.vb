<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Resept2
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        Translate()
        _rs = New ADODB.Recordset
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private WithEvents grpDefaultCountry As OPUS.UI.General.OpusGroupBox
	Private WithEvents Label5 As OPUS.UI.General.OpusLabel
	Private WithEvents Label2 As OPUS.UI.General.OpusLabel
	Private WithEvents Label3 As OPUS.UI.General.OpusLabel
    Private WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Private WithEvents cmdOK As OPUS.UI.General.OpusButton
    Private WithEvents _txtDefault_6 As OPUS.UI.General.OpusTextBox
    Private WithEvents txtArrayDefault As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Private WithEvents _txtDefault_0 As OPUS.UI.General.OpusTextBox
    Private WithEvents _txtDefault_5 As OPUS.UI.General.OpusTextBox
    Private WithEvents _txtDefault_4 As OPUS.UI.General.OpusTextBox
    Private WithEvents _txtDefault_3 As OPUS.UI.General.OpusTextBox
    Private WithEvents _txtDefault_2 As OPUS.UI.General.OpusTextBox
    Private WithEvents _txtDefault_1 As OPUS.UI.General.OpusTextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Resept2))
        Me.grpDefaultCountry = New OPUS.UI.General.OpusGroupBox
        Me.Label5 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me._txtDefault_6 = New OPUS.UI.General.OpusTextBox
        Me.txtArrayDefault = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me._txtDefault_0 = New OPUS.UI.General.OpusTextBox
        Me._txtDefault_5 = New OPUS.UI.General.OpusTextBox
        Me._txtDefault_4 = New OPUS.UI.General.OpusTextBox
        Me._txtDefault_3 = New OPUS.UI.General.OpusTextBox
        Me._txtDefault_2 = New OPUS.UI.General.OpusTextBox
        Me._txtDefault_1 = New OPUS.UI.General.OpusTextBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaultCountry.SuspendLayout()
        CType(Me.txtArrayDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDefaultCountry
        '
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_6)
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_0)
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_5)
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_4)
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_3)
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_2)
        Me.grpDefaultCountry.Controls.Add(Me._txtDefault_1)
        Me.grpDefaultCountry.Controls.Add(Me.Label5)
        Me.grpDefaultCountry.Controls.Add(Me.Label2)
        Me.grpDefaultCountry.Controls.Add(Me.Label3)
        Me.grpDefaultCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDefaultCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDefaultCountry.Location = New System.Drawing.Point(12, 12)
        Me.grpDefaultCountry.Name = "grpDefaultCountry"
        Me.grpDefaultCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDefaultCountry.Size = New System.Drawing.Size(492, 190)
        Me.grpDefaultCountry.TabIndex = 0
        Me.grpDefaultCountry.TabStop = False
        Me.grpDefaultCountry.Text = "Innhold"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(252, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(217, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rp - lagre som"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(5, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(169, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Rp - på resept"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(5, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(57, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Dssn"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdCancel, OPUS.Main.Entity.NotSet)
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.HasAccess = True
        Me.cmdCancel.Location = New System.Drawing.Point(424, 208)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(Me.cmdCancel, OPUS.Main.Permission.None)
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdOK, OPUS.Main.Entity.NotSet)
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.HasAccess = True
        Me.cmdOK.Location = New System.Drawing.Point(343, 208)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, OPUS.Main.Permission.None)
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        '_txtDefault_6
        '
        Me._txtDefault_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_6, True)
        Me._txtDefault_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_6, OPUS.UI.General.FieldType.None)
        Me._txtDefault_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_6, CType(6, Short))
        Me._txtDefault_6.Location = New System.Drawing.Point(254, 35)
        Me._txtDefault_6.MaxLength = 70
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_6, 0)
        Me._txtDefault_6.Name = "_txtDefault_6"
        Me._txtDefault_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_6.Size = New System.Drawing.Size(234, 20)
        Me._txtDefault_6.TabIndex = 3
        '
        '_txtDefault_0
        '
        Me._txtDefault_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_0, True)
        Me._txtDefault_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_0, OPUS.UI.General.FieldType.None)
        Me._txtDefault_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_0, CType(0, Short))
        Me._txtDefault_0.Location = New System.Drawing.Point(8, 35)
        Me._txtDefault_0.MaxLength = 70
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_0, 0)
        Me._txtDefault_0.Name = "_txtDefault_0"
        Me._txtDefault_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_0.Size = New System.Drawing.Size(234, 20)
        Me._txtDefault_0.TabIndex = 1
        '
        '_txtDefault_5
        '
        Me._txtDefault_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_5, True)
        Me._txtDefault_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_5, OPUS.UI.General.FieldType.None)
        Me._txtDefault_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_5, CType(5, Short))
        Me._txtDefault_5.Location = New System.Drawing.Point(7, 162)
        Me._txtDefault_5.MaxLength = 75
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_5, 0)
        Me._txtDefault_5.Name = "_txtDefault_5"
        Me._txtDefault_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_5.Size = New System.Drawing.Size(480, 20)
        Me._txtDefault_5.TabIndex = 9
        '
        '_txtDefault_4
        '
        Me._txtDefault_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_4, True)
        Me._txtDefault_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_4, OPUS.UI.General.FieldType.None)
        Me._txtDefault_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_4, CType(4, Short))
        Me._txtDefault_4.Location = New System.Drawing.Point(7, 144)
        Me._txtDefault_4.MaxLength = 75
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_4, 0)
        Me._txtDefault_4.Name = "_txtDefault_4"
        Me._txtDefault_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_4.Size = New System.Drawing.Size(480, 20)
        Me._txtDefault_4.TabIndex = 8
        '
        '_txtDefault_3
        '
        Me._txtDefault_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_3, True)
        Me._txtDefault_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_3, OPUS.UI.General.FieldType.None)
        Me._txtDefault_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_3, CType(3, Short))
        Me._txtDefault_3.Location = New System.Drawing.Point(7, 126)
        Me._txtDefault_3.MaxLength = 75
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_3, 0)
        Me._txtDefault_3.Name = "_txtDefault_3"
        Me._txtDefault_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_3.Size = New System.Drawing.Size(480, 20)
        Me._txtDefault_3.TabIndex = 7
        '
        '_txtDefault_2
        '
        Me._txtDefault_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_2, True)
        Me._txtDefault_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_2, OPUS.UI.General.FieldType.None)
        Me._txtDefault_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_2, CType(2, Short))
        Me._txtDefault_2.Location = New System.Drawing.Point(7, 108)
        Me._txtDefault_2.MaxLength = 75
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_2, 0)
        Me._txtDefault_2.Name = "_txtDefault_2"
        Me._txtDefault_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_2.Size = New System.Drawing.Size(480, 20)
        Me._txtDefault_2.TabIndex = 6
        '
        '_txtDefault_1
        '
        Me._txtDefault_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_1, True)
        Me._txtDefault_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtDefault_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtDefault_1, OPUS.UI.General.FieldType.None)
        Me._txtDefault_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDefault_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArrayDefault.SetIndex(Me._txtDefault_1, CType(1, Short))
        Me._txtDefault_1.Location = New System.Drawing.Point(7, 89)
        Me._txtDefault_1.MaxLength = 75
        Me.ErrorProvider.SetMaxSize(Me._txtDefault_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtDefault_1, 0)
        Me._txtDefault_1.Name = "_txtDefault_1"
        Me._txtDefault_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDefault_1.Size = New System.Drawing.Size(480, 20)
        Me._txtDefault_1.TabIndex = 5
        '
        'Resept2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 236)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grpDefaultCountry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Resept2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaultCountry.ResumeLayout(False)
        Me.grpDefaultCountry.PerformLayout()
        CType(Me.txtArrayDefault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
