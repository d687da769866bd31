<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOverfor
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
    Public WithEvents cmdDelete As OPUS.UI.General.OpusButton
    Public WithEvents cmdFile As OPUS.UI.General.OpusButton
    Public WithEvents cmdGet As OPUS.UI.General.OpusButton
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents SSDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents DV As DataGridView
    Public WithEvents SSDate2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblVald As OPUS.UI.General.OpusLabel
    Public WithEvents lblDag As OPUS.UI.General.OpusLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverfor))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDelete = New OPUS.UI.General.OpusButton()
        Me.cmdFile = New OPUS.UI.General.OpusButton()
        Me.cmdGet = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.SSDate = New OPUS.UI.General.OpusDateTimePicker()
        Me.DV = New System.Windows.Forms.DataGridView()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dvContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.changeStatusMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSDate2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.lblVald = New OPUS.UI.General.OpusLabel()
        Me.lblDag = New OPUS.UI.General.OpusLabel()
        Me.cmdCreateReport = New OPUS.UI.General.OpusButton()
        Me.cmdSavetoFile = New OPUS.UI.General.OpusButton()
        Me.cmdSendAgain = New OPUS.UI.General.OpusButton()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.SaveFileDialogXmlFileHistory = New System.Windows.Forms.SaveFileDialog()
        Me.cboFilterOnStatus = New System.Windows.Forms.CheckBox()
        Me.rbAllBusiness = New OPUS.UI.General.OpusRadioButton()
        Me.rbBusiness = New OPUS.UI.General.OpusRadioButton()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dvContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.DockingControl = Nothing
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(95, 208)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(81, 25)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "Slett siste fil"
        Me.cmdDelete.UseVisualStyleBackColor = False
        Me.cmdDelete.Visible = False
        '
        'cmdFile
        '
        Me.cmdFile.BackColor = System.Drawing.Color.Transparent
        Me.cmdFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFile.DockingControl = Nothing
        Me.cmdFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFile.Location = New System.Drawing.Point(8, 208)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFile.Size = New System.Drawing.Size(81, 25)
        Me.cmdFile.TabIndex = 7
        Me.cmdFile.Text = "Skapa ny fil"
        Me.cmdFile.UseVisualStyleBackColor = False
        Me.cmdFile.Visible = False
        '
        'cmdGet
        '
        Me.cmdGet.BackColor = System.Drawing.Color.Transparent
        Me.cmdGet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGet.DockingControl = Nothing
        Me.cmdGet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGet.Location = New System.Drawing.Point(427, 7)
        Me.cmdGet.Name = "cmdGet"
        Me.cmdGet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGet.Size = New System.Drawing.Size(130, 25)
        Me.cmdGet.TabIndex = 6
        Me.cmdGet.Text = "Sök"
        Me.cmdGet.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(476, 208)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'SSDate
        '
        Me.SSDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.SSDate.Location = New System.Drawing.Point(95, 12)
        Me.SSDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.SSDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.SSDate.Name = "SSDate"
        Me.SSDate.Size = New System.Drawing.Size(100, 20)
        Me.SSDate.TabIndex = 0
        '
        'DV
        '
        Me.DV.AllowUserToAddRows = False
        Me.DV.AllowUserToDeleteRows = False
        Me.DV.AllowUserToResizeColumns = False
        Me.DV.AllowUserToResizeRows = False
        Me.DV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DV.ColumnHeadersHeight = 20
        Me.DV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDate, Me.colID})
        Me.DV.Location = New System.Drawing.Point(95, 67)
        Me.DV.MultiSelect = False
        Me.DV.Name = "DV"
        Me.DV.ReadOnly = True
        Me.DV.RowHeadersWidth = 18
        Me.DV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DV.RowTemplate.Height = 20
        Me.DV.RowTemplate.ReadOnly = True
        Me.DV.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DV.Size = New System.Drawing.Size(462, 119)
        Me.DV.TabIndex = 7
        '
        'colDate
        '
        Me.colDate.FillWeight = 121.8274!
        Me.colDate.HeaderText = "Datum"
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        '
        'colID
        '
        Me.colID.FillWeight = 78.17259!
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        '
        'dvContextMenu
        '
        Me.dvContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.changeStatusMenuItem})
        Me.dvContextMenu.Name = "dvContextMenu"
        Me.dvContextMenu.Size = New System.Drawing.Size(176, 26)
        '
        'changeStatusMenuItem
        '
        Me.changeStatusMenuItem.Name = "changeStatusMenuItem"
        Me.changeStatusMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.changeStatusMenuItem.Text = "Ändra status till OK"
        Me.changeStatusMenuItem.Visible = False
        '
        'SSDate2
        '
        Me.SSDate2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.SSDate2.Location = New System.Drawing.Point(201, 12)
        Me.SSDate2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.SSDate2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.SSDate2.Name = "SSDate2"
        Me.SSDate2.Size = New System.Drawing.Size(100, 20)
        Me.SSDate2.TabIndex = 1
        '
        'lblVald
        '
        Me.lblVald.BorderColor = System.Drawing.Color.Black
        Me.lblVald.BorderWidth = 1
        Me.lblVald.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVald.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVald.Location = New System.Drawing.Point(8, 70)
        Me.lblVald.Name = "lblVald"
        Me.lblVald.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVald.Size = New System.Drawing.Size(81, 17)
        Me.lblVald.TabIndex = 5
        Me.lblVald.Text = "Välj överföring:"
        '
        'lblDag
        '
        Me.lblDag.BorderColor = System.Drawing.Color.Black
        Me.lblDag.BorderWidth = 1
        Me.lblDag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDag.Location = New System.Drawing.Point(8, 12)
        Me.lblDag.Name = "lblDag"
        Me.lblDag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDag.Size = New System.Drawing.Size(89, 17)
        Me.lblDag.TabIndex = 4
        Me.lblDag.Text = "Välj dag:"
        '
        'cmdCreateReport
        '
        Me.cmdCreateReport.BackColor = System.Drawing.Color.Transparent
        Me.cmdCreateReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreateReport.DockingControl = Nothing
        Me.cmdCreateReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreateReport.Location = New System.Drawing.Point(8, 208)
        Me.cmdCreateReport.Name = "cmdCreateReport"
        Me.cmdCreateReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreateReport.Size = New System.Drawing.Size(81, 25)
        Me.cmdCreateReport.TabIndex = 10
        Me.cmdCreateReport.Text = "Skapa rapport"
        Me.cmdCreateReport.UseVisualStyleBackColor = False
        Me.cmdCreateReport.Visible = False
        '
        'cmdSavetoFile
        '
        Me.cmdSavetoFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSavetoFile.BackColor = System.Drawing.Color.Transparent
        Me.cmdSavetoFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSavetoFile.DockingControl = Nothing
        Me.cmdSavetoFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSavetoFile.Location = New System.Drawing.Point(302, 208)
        Me.cmdSavetoFile.Name = "cmdSavetoFile"
        Me.cmdSavetoFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSavetoFile.Size = New System.Drawing.Size(81, 25)
        Me.cmdSavetoFile.TabIndex = 12
        Me.cmdSavetoFile.Text = "Spara till fil"
        Me.cmdSavetoFile.UseVisualStyleBackColor = False
        '
        'cmdSendAgain
        '
        Me.cmdSendAgain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSendAgain.BackColor = System.Drawing.Color.Transparent
        Me.cmdSendAgain.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSendAgain.DockingControl = Nothing
        Me.cmdSendAgain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSendAgain.Location = New System.Drawing.Point(389, 208)
        Me.cmdSendAgain.Name = "cmdSendAgain"
        Me.cmdSendAgain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSendAgain.Size = New System.Drawing.Size(81, 25)
        Me.cmdSendAgain.TabIndex = 13
        Me.cmdSendAgain.Text = "Skicka på nytt"
        Me.cmdSendAgain.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(389, 208)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'SaveFileDialogXmlFileHistory
        '
        Me.SaveFileDialogXmlFileHistory.Filter = "Xml filer (*.xml) | *.xml|Alla filer  (*.*)|*.*"
        '
        'cboFilterOnStatus
        '
        Me.cboFilterOnStatus.AutoSize = True
        Me.cboFilterOnStatus.Location = New System.Drawing.Point(95, 44)
        Me.cboFilterOnStatus.Name = "cboFilterOnStatus"
        Me.cboFilterOnStatus.Size = New System.Drawing.Size(178, 17)
        Me.cboFilterOnStatus.TabIndex = 4
        Me.cboFilterOnStatus.Text = "Visa endast filer med status""Fel"""
        Me.cboFilterOnStatus.UseVisualStyleBackColor = True
        Me.cboFilterOnStatus.Visible = False
        '
        'rbAllBusiness
        '
        Me.rbAllBusiness.BackColor = System.Drawing.SystemColors.Control
        Me.rbAllBusiness.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbAllBusiness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbAllBusiness.Location = New System.Drawing.Point(307, 29)
        Me.rbAllBusiness.Name = "rbAllBusiness"
        Me.rbAllBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbAllBusiness.Size = New System.Drawing.Size(117, 20)
        Me.rbAllBusiness.TabIndex = 3
        Me.rbAllBusiness.TabStop = True
        Me.rbAllBusiness.Text = "All business"
        Me.rbAllBusiness.UseVisualStyleBackColor = False
        '
        'rbBusiness
        '
        Me.rbBusiness.BackColor = System.Drawing.SystemColors.Control
        Me.rbBusiness.Checked = True
        Me.rbBusiness.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbBusiness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbBusiness.Location = New System.Drawing.Point(307, 12)
        Me.rbBusiness.Name = "rbBusiness"
        Me.rbBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbBusiness.Size = New System.Drawing.Size(117, 20)
        Me.rbBusiness.TabIndex = 2
        Me.rbBusiness.TabStop = True
        Me.rbBusiness.Text = "Per Business"
        Me.rbBusiness.UseVisualStyleBackColor = False
        '
        'frmOverfor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(574, 246)
        Me.Controls.Add(Me.rbAllBusiness)
        Me.Controls.Add(Me.rbBusiness)
        Me.Controls.Add(Me.cboFilterOnStatus)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSendAgain)
        Me.Controls.Add(Me.cmdSavetoFile)
        Me.Controls.Add(Me.cmdCreateReport)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdFile)
        Me.Controls.Add(Me.cmdGet)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.SSDate)
        Me.Controls.Add(Me.DV)
        Me.Controls.Add(Me.SSDate2)
        Me.Controls.Add(Me.lblVald)
        Me.Controls.Add(Me.lblDag)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOverfor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Tidigare överföringar"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dvContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	#End Region 
    Public WithEvents cmdCreateReport As OPUS.UI.General.OpusButton
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents cmdSavetoFile As OPUS.UI.General.OpusButton
    Public WithEvents cmdSendAgain As OPUS.UI.General.OpusButton
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Friend WithEvents SaveFileDialogXmlFileHistory As SaveFileDialog
    Friend WithEvents cboFilterOnStatus As CheckBox
    Friend WithEvents dvContextMenu As ContextMenuStrip
    Friend WithEvents changeStatusMenuItem As ToolStripMenuItem
    Public WithEvents rbAllBusiness As OPUS.UI.General.OpusRadioButton
    Public WithEvents rbBusiness As OPUS.UI.General.OpusRadioButton
End Class
