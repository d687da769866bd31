Partial Class frm_BehGrupper
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents lst As OPUS.UI.General.OpusListBox
    Public WithEvents cmdDelete As OPUS.UI.General.OpusButton
    Public WithEvents txtNavn As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdNew As OPUS.UI.General.OpusButton
    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cboGruppe As OPUS.UI.General.OpusComboBox
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents lText As OPUS.UI.General.OpusLabel
    Public WithEvents cmdMoveUp As OPUS.UI.General.OpusButton
    Public WithEvents cmdMoveDown As OPUS.UI.General.OpusButton
    Public WithEvents cmdSave As OPUS.UI.General.OpusButton
    Public WithEvents cmdUndo As OPUS.UI.General.OpusButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_BehGrupper))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lst = New OPUS.UI.General.OpusListBox
        Me.cmdDelete = New OPUS.UI.General.OpusButton
        Me.txtNavn = New OPUS.UI.General.OpusTextBox
        Me.cmdNew = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.cboGruppe = New OPUS.UI.General.OpusComboBox
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.lText = New OPUS.UI.General.OpusLabel
        Me.cmdMoveUp = New OPUS.UI.General.OpusButton
        Me.cmdMoveDown = New OPUS.UI.General.OpusButton
        Me.cmdSave = New OPUS.UI.General.OpusButton
        Me.cmdUndo = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.BackColor = System.Drawing.SystemColors.Window
        Me.lst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst.ItemHeight = 14
        Me.lst.Location = New System.Drawing.Point(8, 36)
        Me.lst.Name = "lst"
        Me.lst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst.Size = New System.Drawing.Size(105, 115)
        Me.lst.TabIndex = 1
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.DockingControl = Nothing
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(366, 145)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 5
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'txtNavn
        '
        Me.txtNavn.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtNavn, True)
        Me.txtNavn.BackColor = System.Drawing.SystemColors.Window
        Me.txtNavn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtNavn, OPUS.UI.General.FieldType.String)
        Me.txtNavn.Enabled = False
        Me.txtNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNavn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNavn.Location = New System.Drawing.Point(120, 36)
        Me.txtNavn.MaxLength = 30
        Me.ErrorProvider.SetMaxSize(Me.txtNavn, 0)
        Me.ErrorProvider.SetMinSize(Me.txtNavn, 0)
        Me.txtNavn.Name = "txtNavn"
        Me.txtNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNavn.Size = New System.Drawing.Size(320, 20)
        Me.txtNavn.TabIndex = 9
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.Transparent
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.DockingControl = Nothing
        Me.cmdNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Location = New System.Drawing.Point(123, 145)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(75, 23)
        Me.cmdNew.TabIndex = 2
        Me.cmdNew.Text = "&New"
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(447, 145)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cboGruppe
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboGruppe, True)
        Me.cboGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboGruppe, OPUS.UI.General.FieldType.String)
        Me.cboGruppe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppe.IntegralHeight = False
        Me.cboGruppe.Location = New System.Drawing.Point(8, 8)
        Me.ErrorProvider.SetMaxSize(Me.cboGruppe, 0)
        Me.ErrorProvider.SetMinSize(Me.cboGruppe, 0)
        Me.cboGruppe.Name = "cboGruppe"
        Me.cboGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGruppe.Size = New System.Drawing.Size(105, 22)
        Me.cboGruppe.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.Text = "Skal brukes av"
        '
        'lText
        '
        Me.lText.BorderColor = System.Drawing.Color.Black
        Me.lText.BorderWidth = 1
        Me.lText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lText.Location = New System.Drawing.Point(122, 18)
        Me.lText.Name = "lText"
        Me.lText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lText.Size = New System.Drawing.Size(81, 17)
        Me.lText.Text = "Tekst"
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.BackColor = System.Drawing.Color.Transparent
        Me.cmdMoveUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveUp.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdMoveUp, OPUS.Main.Entity.Patient)
        Me.cmdMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveUp.HasAccess = True
        Me.cmdMoveUp.Image = My.Resources.Resources.Up
        Me.cmdMoveUp.Location = New System.Drawing.Point(10, 145)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.PermissionProvider.SetPermission(Me.cmdMoveUp, OPUS.Main.Permission.Create)
        Me.cmdMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveUp.Size = New System.Drawing.Size(22, 22)
        Me.cmdMoveUp.TabIndex = 7
        Me.cmdMoveUp.TabStop = False
        Me.cmdMoveUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdMoveUp.UseVisualStyleBackColor = False
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.BackColor = System.Drawing.Color.Transparent
        Me.cmdMoveDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveDown.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdMoveDown, OPUS.Main.Entity.Patient)
        Me.cmdMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveDown.HasAccess = True
        Me.cmdMoveDown.Image = My.Resources.Resources.Down
        Me.cmdMoveDown.Location = New System.Drawing.Point(35, 145)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.PermissionProvider.SetPermission(Me.cmdMoveDown, OPUS.Main.Permission.Create)
        Me.cmdMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveDown.Size = New System.Drawing.Size(22, 22)
        Me.cmdMoveDown.TabIndex = 8
        Me.cmdMoveDown.TabStop = False
        Me.cmdMoveDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdMoveDown.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.DockingControl = Nothing
        Me.cmdSave.Enabled = False
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(285, 145)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdUndo
        '
        Me.cmdUndo.BackColor = System.Drawing.Color.Transparent
        Me.cmdUndo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUndo.DockingControl = Nothing
        Me.cmdUndo.Enabled = False
        Me.cmdUndo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUndo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUndo.Location = New System.Drawing.Point(204, 145)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUndo.Size = New System.Drawing.Size(75, 23)
        Me.cmdUndo.TabIndex = 3
        Me.cmdUndo.Text = "&Undo"
        Me.cmdUndo.UseVisualStyleBackColor = False
        '
        'frm_BehGrupper
        '
        Me.AcceptButton = Me.cmdNew
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(529, 175)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.txtNavn)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cboGruppe)
        Me.Controls.Add(Me.lText)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdMoveUp)
        Me.Controls.Add(Me.cmdMoveDown)
        Me.Controls.Add(Me.cmdUndo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_BehGrupper"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Behandlingsgrupper"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
