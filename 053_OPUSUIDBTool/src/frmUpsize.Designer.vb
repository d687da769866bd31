Partial Class frmUpsize
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Translate()
	End Sub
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
    Private WithEvents chkDBVer As System.Windows.Forms.CheckBox
    Private WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Private WithEvents cmdOK As OPUS.UI.General.OpusButton
    Private WithEvents cboTo As System.Windows.Forms.ComboBox
    Private WithEvents cboFrom As System.Windows.Forms.ComboBox
    Private WithEvents lblTo As System.Windows.Forms.Label
    Private WithEvents lblFrom As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpsize))
        Me.chkDBVer = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cboTo = New System.Windows.Forms.ComboBox()
        Me.cboFrom = New System.Windows.Forms.ComboBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkDBVer
        '
        Me.chkDBVer.BackColor = System.Drawing.Color.Transparent
        Me.chkDBVer.Checked = True
        Me.chkDBVer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDBVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDBVer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDBVer.Location = New System.Drawing.Point(16, 56)
        Me.chkDBVer.Name = "chkDBVer"
        Me.chkDBVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDBVer.Size = New System.Drawing.Size(145, 33)
        Me.chkDBVer.TabIndex = 4
        Me.chkDBVer.Text = "Check version of databases"
        Me.chkDBVer.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(255, 63)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(82, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(165, 63)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(82, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "Continue"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboTo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTo, True)
        Me.cboTo.BackColor = System.Drawing.SystemColors.Window
        Me.cboTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboTo, OPUS.UI.General.FieldType.CboString)
        Me.cboTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTo.Location = New System.Drawing.Point(180, 21)
        Me.ErrorProvider.SetMaxSize(Me.cboTo, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTo, 0)
        Me.cboTo.Name = "cboTo"
        Me.cboTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTo.Size = New System.Drawing.Size(157, 21)
        Me.cboTo.TabIndex = 3
        '
        'cboFrom
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboFrom, True)
        Me.cboFrom.BackColor = System.Drawing.SystemColors.Window
        Me.cboFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboFrom, OPUS.UI.General.FieldType.CboString)
        Me.cboFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFrom.Location = New System.Drawing.Point(18, 21)
        Me.ErrorProvider.SetMaxSize(Me.cboFrom, 0)
        Me.ErrorProvider.SetMinSize(Me.cboFrom, 0)
        Me.cboFrom.Name = "cboFrom"
        Me.cboFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFrom.Size = New System.Drawing.Size(157, 21)
        Me.cboFrom.TabIndex = 1
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(180, 6)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(100, 13)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "To"
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrom.Location = New System.Drawing.Point(15, 6)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrom.Size = New System.Drawing.Size(100, 13)
        Me.lblFrom.TabIndex = 0
        Me.lblFrom.Text = "From"
        '
        'frmUpsize
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(346, 96)
        Me.Controls.Add(Me.chkDBVer)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboTo)
        Me.Controls.Add(Me.cboFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(289, 295)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpsize"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
