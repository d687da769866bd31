<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoReadReports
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
    Public WithEvents optBoth As OPUS.UI.General.OpusRadioButton
    Public WithEvents optDisApproved As OPUS.UI.General.OpusRadioButton
    Public WithEvents optApproved As OPUS.UI.General.OpusRadioButton
    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents cmdView As OPUS.UI.General.OpusButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoReadReports))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optBoth = New OPUS.UI.General.OpusRadioButton()
        Me.optDisApproved = New OPUS.UI.General.OpusRadioButton()
        Me.optApproved = New OPUS.UI.General.OpusRadioButton()
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdPrint = New OPUS.UI.General.OpusButton()
        Me.cmdView = New OPUS.UI.General.OpusButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.tcReports = New OPUS.UI.General.OpusTabControl()
        Me.tabReport = New System.Windows.Forms.TabPage()
        Me.tabLog = New System.Windows.Forms.TabPage()
        Me.dgvLog = New System.Windows.Forms.DataGridView()
        Me.cmdSearch = New OPUS.UI.General.OpusButton()
        Me.lblFrom = New OPUS.UI.General.OpusLabel()
        Me.cboDateFrom = New OPUS.UI.General.OpusDateTimePicker()
        Me.cboDateTo = New OPUS.UI.General.OpusDateTimePicker()
        Me.lblTo = New OPUS.UI.General.OpusLabel()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcReports.SuspendLayout()
        Me.tabReport.SuspendLayout()
        Me.tabLog.SuspendLayout()
        CType(Me.dgvLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optBoth
        '
        Me.optBoth.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optBoth.BackColor = System.Drawing.Color.Transparent
        Me.optBoth.Checked = True
        Me.optBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBoth.Location = New System.Drawing.Point(8, 542)
        Me.optBoth.Name = "optBoth"
        Me.optBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBoth.Size = New System.Drawing.Size(184, 17)
        Me.optBoth.TabIndex = 7
        Me.optBoth.TabStop = True
        Me.optBoth.Text = "Both"
        Me.optBoth.UseVisualStyleBackColor = False
        '
        'optDisApproved
        '
        Me.optDisApproved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optDisApproved.BackColor = System.Drawing.Color.Transparent
        Me.optDisApproved.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisApproved.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisApproved.Location = New System.Drawing.Point(8, 526)
        Me.optDisApproved.Name = "optDisApproved"
        Me.optDisApproved.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisApproved.Size = New System.Drawing.Size(184, 17)
        Me.optDisApproved.TabIndex = 6
        Me.optDisApproved.TabStop = True
        Me.optDisApproved.Text = "Disapproved payments"
        Me.optDisApproved.UseVisualStyleBackColor = False
        '
        'optApproved
        '
        Me.optApproved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optApproved.BackColor = System.Drawing.Color.Transparent
        Me.optApproved.Cursor = System.Windows.Forms.Cursors.Default
        Me.optApproved.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optApproved.Location = New System.Drawing.Point(8, 510)
        Me.optApproved.Name = "optApproved"
        Me.optApproved.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optApproved.Size = New System.Drawing.Size(184, 17)
        Me.optApproved.TabIndex = 5
        Me.optApproved.TabStop = True
        Me.optApproved.Text = "Approved payments"
        Me.optApproved.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(1183, 534)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(85, 23)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(1087, 534)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(85, 23)
        Me.cmdPrint.TabIndex = 9
        Me.cmdPrint.Text = "&Print report"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdView
        '
        Me.cmdView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdView.BackColor = System.Drawing.Color.Transparent
        Me.cmdView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdView.DockingControl = Nothing
        Me.cmdView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdView.Location = New System.Drawing.Point(991, 534)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdView.Size = New System.Drawing.Size(85, 23)
        Me.cmdView.TabIndex = 8
        Me.cmdView.Text = "&View report"
        Me.cmdView.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1235, 426)
        Me.DataGridView1.TabIndex = 0
        '
        'tcReports
        '
        Me.tcReports.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcReports.Controls.Add(Me.tabReport)
        Me.tcReports.Controls.Add(Me.tabLog)
        Me.tcReports.Location = New System.Drawing.Point(13, 47)
        Me.tcReports.Name = "tcReports"
        Me.tcReports.SelectedIndex = 0
        Me.tcReports.Size = New System.Drawing.Size(1249, 458)
        Me.tcReports.TabIndex = 4
        '
        'tabReport
        '
        Me.tabReport.BackColor = System.Drawing.Color.Transparent
        Me.tabReport.Controls.Add(Me.DataGridView1)
        Me.tabReport.Location = New System.Drawing.Point(4, 22)
        Me.tabReport.Name = "tabReport"
        Me.tabReport.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReport.Size = New System.Drawing.Size(1241, 432)
        Me.tabReport.TabIndex = 0
        Me.tabReport.Text = "Report"
        Me.tabReport.UseVisualStyleBackColor = True
        '
        'tabLog
        '
        Me.tabLog.BackColor = System.Drawing.Color.Transparent
        Me.tabLog.Controls.Add(Me.dgvLog)
        Me.tabLog.Location = New System.Drawing.Point(4, 22)
        Me.tabLog.Name = "tabLog"
        Me.tabLog.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLog.Size = New System.Drawing.Size(1241, 432)
        Me.tabLog.TabIndex = 1
        Me.tabLog.Text = "Log"
        Me.tabLog.UseVisualStyleBackColor = True
        '
        'dgvLog
        '
        Me.dgvLog.AllowUserToAddRows = False
        Me.dgvLog.AllowUserToDeleteRows = False
        Me.dgvLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLog.Location = New System.Drawing.Point(3, 3)
        Me.dgvLog.Name = "dgvLog"
        Me.dgvLog.ReadOnly = True
        Me.dgvLog.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLog.Size = New System.Drawing.Size(1235, 426)
        Me.dgvLog.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.Transparent
        Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSearch.DockingControl = Nothing
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Location = New System.Drawing.Point(339, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSearch.Size = New System.Drawing.Size(85, 22)
        Me.cmdSearch.TabIndex = 3
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.BorderColor = System.Drawing.Color.Black
        Me.lblFrom.BorderWidth = 1
        Me.lblFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFrom.Location = New System.Drawing.Point(13, 17)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrom.Size = New System.Drawing.Size(33, 13)
        Me.lblFrom.TabIndex = 19
        Me.lblFrom.Text = "From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboDateFrom
        '
        Me.cboDateFrom.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDateFrom.Location = New System.Drawing.Point(67, 12)
        Me.cboDateFrom.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDateFrom.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDateFrom.Name = "cboDateFrom"
        Me.cboDateFrom.Size = New System.Drawing.Size(97, 20)
        Me.cboDateFrom.TabIndex = 1
        '
        'cboDateTo
        '
        Me.cboDateTo.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDateTo.Location = New System.Drawing.Point(224, 12)
        Me.cboDateTo.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDateTo.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDateTo.Name = "cboDateTo"
        Me.cboDateTo.Size = New System.Drawing.Size(97, 20)
        Me.cboDateTo.TabIndex = 2
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.BorderColor = System.Drawing.Color.Black
        Me.lblTo.BorderWidth = 1
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTo.Location = New System.Drawing.Point(182, 17)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(23, 13)
        Me.lblTo.TabIndex = 20
        Me.lblTo.Text = "To:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmAutoReadReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(1274, 561)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cboDateFrom)
        Me.Controls.Add(Me.cboDateTo)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.tcReports)
        Me.Controls.Add(Me.optBoth)
        Me.Controls.Add(Me.optDisApproved)
        Me.Controls.Add(Me.optApproved)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdView)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmAutoReadReports"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reports of files read into the system"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcReports.ResumeLayout(False)
        Me.tabReport.ResumeLayout(False)
        Me.tabLog.ResumeLayout(False)
        CType(Me.dgvLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents tcReports As OPUS.UI.General.OpusTabControl
    Friend WithEvents tabReport As System.Windows.Forms.TabPage
    Friend WithEvents tabLog As System.Windows.Forms.TabPage
    Friend WithEvents dgvLog As System.Windows.Forms.DataGridView
    Public WithEvents cmdSearch As OPUS.UI.General.OpusButton
    Public WithEvents lblFrom As OPUS.UI.General.OpusLabel
    Public WithEvents cboDateFrom As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDateTo As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblTo As OPUS.UI.General.OpusLabel
#End Region
End Class
