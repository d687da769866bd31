' frmAnnouncement's designer part, what its code needs (the period and the four
' kinds of clsAnnouncement's filter, the two list buttons its callers name, the list, close).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnnouncement
#Region "Windows Form Designer generated code "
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
    Public WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Public WithEvents chkMovedIn As System.Windows.Forms.CheckBox
    Public WithEvents chkMovedOut As System.Windows.Forms.CheckBox
    Public WithEvents chkChanged As System.Windows.Forms.CheckBox
    Public WithEvents chkSearch As System.Windows.Forms.CheckBox
    Public WithEvents cmdChose As System.Windows.Forms.Button
    Public WithEvents cmdCustomerAnnouncement As System.Windows.Forms.Button
    Public WithEvents grdAnnouncement As System.Windows.Forms.DataGridView
    Public WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.chkMovedIn = New System.Windows.Forms.CheckBox
        Me.chkMovedOut = New System.Windows.Forms.CheckBox
        Me.chkChanged = New System.Windows.Forms.CheckBox
        Me.chkSearch = New System.Windows.Forms.CheckBox
        Me.cmdChose = New System.Windows.Forms.Button
        Me.cmdCustomerAnnouncement = New System.Windows.Forms.Button
        Me.grdAnnouncement = New System.Windows.Forms.DataGridView
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAnnouncement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(8, 8)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 0
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(116, 8)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(100, 20)
        Me.dtpTo.TabIndex = 1
        '
        'chkMovedIn
        '
        Me.chkMovedIn.Checked = True
        Me.chkMovedIn.Location = New System.Drawing.Point(8, 36)
        Me.chkMovedIn.Name = "chkMovedIn"
        Me.chkMovedIn.Size = New System.Drawing.Size(100, 17)
        Me.chkMovedIn.TabIndex = 2
        Me.chkMovedIn.Text = "chkMovedIn"
        '
        'chkMovedOut
        '
        Me.chkMovedOut.Checked = True
        Me.chkMovedOut.Location = New System.Drawing.Point(116, 36)
        Me.chkMovedOut.Name = "chkMovedOut"
        Me.chkMovedOut.Size = New System.Drawing.Size(100, 17)
        Me.chkMovedOut.TabIndex = 3
        Me.chkMovedOut.Text = "chkMovedOut"
        '
        'chkChanged
        '
        Me.chkChanged.Checked = True
        Me.chkChanged.Location = New System.Drawing.Point(224, 36)
        Me.chkChanged.Name = "chkChanged"
        Me.chkChanged.Size = New System.Drawing.Size(100, 17)
        Me.chkChanged.TabIndex = 4
        Me.chkChanged.Text = "chkChanged"
        '
        'chkSearch
        '
        Me.chkSearch.Checked = True
        Me.chkSearch.Location = New System.Drawing.Point(332, 36)
        Me.chkSearch.Name = "chkSearch"
        Me.chkSearch.Size = New System.Drawing.Size(100, 17)
        Me.chkSearch.TabIndex = 5
        Me.chkSearch.Text = "chkSearch"
        '
        'cmdChose
        '
        Me.cmdChose.Location = New System.Drawing.Point(224, 6)
        Me.cmdChose.Name = "cmdChose"
        Me.cmdChose.Size = New System.Drawing.Size(100, 23)
        Me.cmdChose.TabIndex = 6
        Me.cmdChose.Text = "cmdChose"
        '
        'cmdCustomerAnnouncement
        '
        Me.cmdCustomerAnnouncement.Location = New System.Drawing.Point(332, 6)
        Me.cmdCustomerAnnouncement.Name = "cmdCustomerAnnouncement"
        Me.cmdCustomerAnnouncement.Size = New System.Drawing.Size(140, 23)
        Me.cmdCustomerAnnouncement.TabIndex = 7
        Me.cmdCustomerAnnouncement.Text = "cmdCustomerAnnouncement"
        '
        'grdAnnouncement
        '
        Me.grdAnnouncement.AllowUserToAddRows = False
        Me.grdAnnouncement.ReadOnly = True
        Me.grdAnnouncement.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAnnouncement.Columns.Add("AnnouncementID", "AnnouncementID")
        Me.grdAnnouncement.Columns.Add("PersonalNo", "PersonalNo")
        Me.grdAnnouncement.Columns.Add("Name", "Name")
        Me.grdAnnouncement.Columns.Add("Reason", "Reason")
        Me.grdAnnouncement.Columns.Add("ProcessResult", "ProcessResult")
        Me.grdAnnouncement.Columns.Add("ProcessDate", "ProcessDate")
        Me.grdAnnouncement.Location = New System.Drawing.Point(8, 64)
        Me.grdAnnouncement.Name = "grdAnnouncement"
        Me.grdAnnouncement.Size = New System.Drawing.Size(584, 300)
        Me.grdAnnouncement.TabIndex = 8
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(527, 372)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "cmdClose"
        '
        'frmAnnouncement
        '
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(600, 403)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grdAnnouncement)
        Me.Controls.Add(Me.cmdCustomerAnnouncement)
        Me.Controls.Add(Me.cmdChose)
        Me.Controls.Add(Me.chkSearch)
        Me.Controls.Add(Me.chkChanged)
        Me.Controls.Add(Me.chkMovedOut)
        Me.Controls.Add(Me.chkMovedIn)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Name = "frmAnnouncement"
        Me.Text = "frmAnnouncement"
        CType(Me.grdAnnouncement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
