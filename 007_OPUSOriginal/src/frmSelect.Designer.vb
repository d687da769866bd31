<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSelect
#Region "Windows Form Designer generated code "
	Inherits UI.General.frmBase
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtID As UI.General.OpusTextBox
    Public WithEvents lstList As UI.General.OpusListBox
    Public WithEvents cmdGet As UI.General.OpusButton
    Public WithEvents Avbryt As UI.General.OpusButton
    Public WithEvents txtName As UI.General.OpusTextBox
    Public WithEvents lblID As UI.General.OpusLabel
    Public WithEvents lblKriterier As UI.General.OpusLabel
    Public WithEvents lbName As UI.General.OpusLabel
    <Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelect))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtID = New UI.General.OpusTextBox()
        Me.lstList = New UI.General.OpusListBox()
        Me.cmdGet = New UI.General.OpusButton()
        Me.Avbryt = New UI.General.OpusButton()
        Me.txtName = New UI.General.OpusTextBox()
        Me.lblID = New UI.General.OpusLabel()
        Me.lblKriterier = New UI.General.OpusLabel()
        Me.lbName = New UI.General.OpusLabel()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtID
        '
        Me.txtID.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtID, True)
        Me.txtID.BackColor = System.Drawing.SystemColors.Window
        Me.txtID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtID, UI.General.FieldType.text)
        Me.txtID.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID.Location = New System.Drawing.Point(0, 56)
        Me.txtID.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.txtID, 0)
        Me.ErrorProvider.SetMinSize(Me.txtID, 0)
        Me.txtID.Name = "txtID"
        Me.txtID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtID.Size = New System.Drawing.Size(57, 20)
        Me.txtID.TabIndex = 0
        '
        'lstList
        '
        Me.lstList.BackColor = System.Drawing.SystemColors.Window
        Me.lstList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstList.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstList.ItemHeight = 14
        Me.lstList.Location = New System.Drawing.Point(0, 80)
        Me.lstList.Name = "lstList"
        Me.lstList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstList.Size = New System.Drawing.Size(323, 158)
        Me.lstList.TabIndex = 2
        '
        'cmdGet
        '
        Me.cmdGet.BackColor = System.Drawing.Color.Transparent
        Me.cmdGet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGet.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdGet, OPUS.Main.Entity.Kommuner)
        Me.cmdGet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGet.Location = New System.Drawing.Point(155, 250)
        Me.cmdGet.Name = "cmdGet"
        Me.PermissionProvider.SetPermission(Me.cmdGet, OPUS.Main.Permission.Browse)
        Me.cmdGet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGet.Size = New System.Drawing.Size(75, 23)
        Me.cmdGet.TabIndex = 3
        Me.cmdGet.Text = "&Hent"
        Me.cmdGet.UseVisualStyleBackColor = False
        '
        'Avbryt
        '
        Me.Avbryt.BackColor = System.Drawing.Color.Transparent
        Me.Avbryt.Cursor = System.Windows.Forms.Cursors.Default
        Me.Avbryt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Avbryt.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.Avbryt, OPUS.Main.Entity.Kommuner)
        Me.Avbryt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Avbryt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Avbryt.Location = New System.Drawing.Point(236, 250)
        Me.Avbryt.Name = "Avbryt"
        Me.PermissionProvider.SetPermission(Me.Avbryt, OPUS.Main.Permission.Browse)
        Me.Avbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Avbryt.Size = New System.Drawing.Size(75, 23)
        Me.Avbryt.TabIndex = 4
        Me.Avbryt.Text = "&Lukk"
        Me.Avbryt.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtName, True)
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtName, UI.General.FieldType.text)
        Me.txtName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(58, 56)
        Me.txtName.MaxLength = 30
        Me.ErrorProvider.SetMaxSize(Me.txtName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtName, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(265, 20)
        Me.txtName.TabIndex = 1
        '
        'lblID
        '
        Me.lblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID.Location = New System.Drawing.Point(0, 40)
        Me.lblID.Name = "lblID"
        Me.lblID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblID.Size = New System.Drawing.Size(57, 17)
        Me.lblID.TabIndex = 7
        Me.lblID.Text = "Nr"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblKriterier
        '
        Me.lblKriterier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKriterier.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKriterier.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKriterier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKriterier.Location = New System.Drawing.Point(0, 16)
        Me.lblKriterier.Name = "lblKriterier"
        Me.lblKriterier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKriterier.Size = New System.Drawing.Size(323, 19)
        Me.lblKriterier.TabIndex = 6
        Me.lblKriterier.Text = "Velg søkekriterier (du kan søke på hele eller deler av Nr/Navn)"
        Me.lblKriterier.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbName
        '
        Me.lbName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbName.Location = New System.Drawing.Point(58, 40)
        Me.lbName.Name = "lbName"
        Me.lbName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbName.Size = New System.Drawing.Size(265, 17)
        Me.lbName.TabIndex = 5
        Me.lbName.Text = "Navn"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSelect
        '
        Me.AcceptButton = Me.cmdGet
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Avbryt
        Me.ClientSize = New System.Drawing.Size(323, 281)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lstList)
        Me.Controls.Add(Me.cmdGet)
        Me.Controls.Add(Me.Avbryt)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblKriterier)
        Me.Controls.Add(Me.lbName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 4)
        Me.Name = "frmSelect"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hent"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
