<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCreateTestFile
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    'UPGRADE_NOTE: The component ToolTip1 was upgraded to System.Windows.Forms.ToolTip. Click for more Into
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtMaxRecords As System.Windows.Forms.TextBox
    Public WithEvents txtCreditorNo As System.Windows.Forms.TextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cboSystem As System.Windows.Forms.ComboBox
    Public WithEvents lblMaxRecords As System.Windows.Forms.Label
    Public WithEvents lblCreditorNo As System.Windows.Forms.Label
    Public WithEvents lblSystem As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCreateTestFile))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMaxRecords = New System.Windows.Forms.TextBox
        Me.txtCreditorNo = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboSystem = New System.Windows.Forms.ComboBox
        Me.lblMaxRecords = New System.Windows.Forms.Label
        Me.lblCreditorNo = New System.Windows.Forms.Label
        Me.lblSystem = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmCreateTestFile
        '
        Me.Text = "Form1"
        Me.ClientSize = New System.Drawing.Size(312, 171)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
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
        Me.Name = "frmCreateTestFile"
        '
        'txtMaxRecords
        '
        Me.txtMaxRecords.AutoSize = False
        Me.txtMaxRecords.Size = New System.Drawing.Size(89, 19)
        Me.txtMaxRecords.Location = New System.Drawing.Point(96, 112)
        Me.txtMaxRecords.TabIndex = 7
        Me.txtMaxRecords.Text = "10"
        Me.txtMaxRecords.AcceptsReturn = True
        Me.txtMaxRecords.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtMaxRecords.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxRecords.CausesValidation = True
        Me.txtMaxRecords.Enabled = True
        Me.txtMaxRecords.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxRecords.HideSelection = True
        Me.txtMaxRecords.ReadOnly = False
        Me.txtMaxRecords.MaxLength = 0
        Me.txtMaxRecords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxRecords.MultiLine = False
        Me.txtMaxRecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxRecords.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMaxRecords.TabStop = True
        Me.txtMaxRecords.Visible = True
        Me.txtMaxRecords.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtMaxRecords.Name = "txtMaxRecords"
        '
        'txtCreditorNo
        '
        Me.txtCreditorNo.AutoSize = False
        Me.txtCreditorNo.Size = New System.Drawing.Size(200, 19)
        Me.txtCreditorNo.Location = New System.Drawing.Point(96, 40)
        Me.txtCreditorNo.TabIndex = 5
        Me.txtCreditorNo.Visible = False
        Me.txtCreditorNo.AcceptsReturn = True
        Me.txtCreditorNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCreditorNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCreditorNo.CausesValidation = True
        Me.txtCreditorNo.Enabled = True
        Me.txtCreditorNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCreditorNo.HideSelection = True
        Me.txtCreditorNo.ReadOnly = False
        Me.txtCreditorNo.MaxLength = 0
        Me.txtCreditorNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCreditorNo.MultiLine = False
        Me.txtCreditorNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCreditorNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCreditorNo.TabStop = True
        Me.txtCreditorNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCreditorNo.Name = "txtCreditorNo"
        '
        'cmdCancel
        '
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton = Me.cmdCancel
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.Size = New System.Drawing.Size(85, 23)
        Me.cmdCancel.Location = New System.Drawing.Point(224, 144)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        '
        'cmdOK
        '
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.Size = New System.Drawing.Size(85, 23)
        Me.cmdOK.Location = New System.Drawing.Point(128, 144)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        '
        'cboSystem
        '
        Me.cboSystem.Size = New System.Drawing.Size(200, 21)
        Me.cboSystem.Location = New System.Drawing.Point(96, 8)
        Me.cboSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSystem.TabIndex = 1
        Me.cboSystem.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem.CausesValidation = True
        Me.cboSystem.Enabled = True
        Me.cboSystem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem.IntegralHeight = True
        Me.cboSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem.Sorted = False
        Me.cboSystem.TabStop = True
        Me.cboSystem.Visible = True
        Me.cboSystem.Name = "cboSystem"
        '
        'lblMaxRecords
        '
        Me.lblMaxRecords.Text = "Max number of records for this provider to list in file.            Input 0 for " & _
            "all records:"
        Me.lblMaxRecords.Size = New System.Drawing.Size(297, 25)
        Me.lblMaxRecords.Location = New System.Drawing.Point(8, 80)
        Me.lblMaxRecords.TabIndex = 6
        Me.lblMaxRecords.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblMaxRecords.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxRecords.Enabled = True
        Me.lblMaxRecords.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxRecords.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxRecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxRecords.UseMnemonic = True
        Me.lblMaxRecords.Visible = True
        Me.lblMaxRecords.AutoSize = False
        Me.lblMaxRecords.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMaxRecords.Name = "lblMaxRecords"
        '
        'lblCreditorNo
        '
        Me.lblCreditorNo.Text = "Creditor number (8 figures):"
        Me.lblCreditorNo.Size = New System.Drawing.Size(81, 33)
        Me.lblCreditorNo.Location = New System.Drawing.Point(8, 40)
        Me.lblCreditorNo.TabIndex = 4
        Me.lblCreditorNo.Visible = False
        Me.lblCreditorNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblCreditorNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblCreditorNo.Enabled = True
        Me.lblCreditorNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCreditorNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreditorNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreditorNo.UseMnemonic = True
        Me.lblCreditorNo.AutoSize = False
        Me.lblCreditorNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCreditorNo.Name = "lblCreditorNo"
        '
        'lblSystem
        '
        Me.lblSystem.Text = "Choose system:"
        Me.lblSystem.Size = New System.Drawing.Size(121, 17)
        Me.lblSystem.Location = New System.Drawing.Point(8, 8)
        Me.lblSystem.TabIndex = 0
        Me.lblSystem.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblSystem.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystem.Enabled = True
        Me.lblSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystem.UseMnemonic = True
        Me.lblSystem.Visible = True
        Me.lblSystem.AutoSize = False
        Me.lblSystem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSystem.Name = "lblSystem"
        '
        'frmCreateTestFile
        '
        Me.Controls.Add(Me.txtMaxRecords)
        Me.Controls.Add(Me.txtCreditorNo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboSystem)
        Me.Controls.Add(Me.lblMaxRecords)
        Me.Controls.Add(Me.lblCreditorNo)
        Me.Controls.Add(Me.lblSystem)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
