Partial Class frmEndreBeh
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cboGruppe As OPUS.UI.General.OpusComboBox
	Public WithEvents cboBeh As OPUS.UI.General.OpusComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.cboBeh = New OPUS.UI.General.OpusComboBox
        Me.cboGruppe = New OPUS.UI.General.OpusComboBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdClose, CType(0, OPUS.Main.Entity))
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(185, 68)
        Me.cmdClose.Name = "cmdClose"
        Me.PermissionProvider.SetPermission(Me.cmdClose, CType(0, OPUS.Main.Permission))
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdOK, CType(0, OPUS.Main.Entity))
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(104, 68)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, CType(0, OPUS.Main.Permission))
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboBeh
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBeh, True)
        Me.cboBeh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBeh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboBeh, OPUS.UI.General.FieldType.FieldTypeLook)
        Me.cboBeh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBeh.Location = New System.Drawing.Point(8, 36)
        Me.ErrorProvider.SetMaxSize(Me.cboBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBeh, 0)
        Me.cboBeh.Name = "cboBeh"
        Me.cboBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBeh.Size = New System.Drawing.Size(257, 22)
        Me.cboBeh.TabIndex = 0
        '
        'cboGruppe
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboGruppe, True)
        Me.cboGruppe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboGruppe, OPUS.UI.General.FieldType.FieldTypeLook)
        Me.cboGruppe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppe.Location = New System.Drawing.Point(8, 8)
        Me.ErrorProvider.SetMaxSize(Me.cboGruppe, 0)
        Me.ErrorProvider.SetMinSize(Me.cboGruppe, 0)
        Me.cboGruppe.Name = "cboGruppe"
        Me.cboGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGruppe.Size = New System.Drawing.Size(257, 22)
        Me.cboGruppe.TabIndex = 3
        '
        'frmEndreBeh
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(272, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboGruppe)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboBeh)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEndreBeh"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Endre behandler"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
