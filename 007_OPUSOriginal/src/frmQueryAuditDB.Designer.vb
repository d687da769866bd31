<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryAuditDB
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As UI.General.OpusGroupBox
    Friend WithEvents cboDato1 As UI.General.OpusDateTimePicker
    Friend WithEvents cboDato0 As UI.General.OpusDateTimePicker
    Public WithEvents cboAuditEvents As UI.General.OpusComboBox
    Public WithEvents cboLogin As UI.General.OpusComboBox
    Public WithEvents lstAuditEvents As UI.General.OpusListBox
    Public WithEvents cmdClearEvents As UI.General.OpusButton
    Public WithEvents cboWorker As UI.General.OpusComboBox
    Public WithEvents cmdAddPatient As UI.General.OpusButton
    Public WithEvents cmdClearPatients As UI.General.OpusButton
    Public WithEvents lstPatients As UI.General.OpusListBox
    Public WithEvents chkDate As UI.General.OpusCheckBox
    Public WithEvents chkDateTo As UI.General.OpusCheckBox
    Public WithEvents lblPatients As UI.General.OpusLabel
    Public WithEvents lblLogin As UI.General.OpusLabel
    Public WithEvents lblEvents As UI.General.OpusLabel
    Public WithEvents cmdSelect As UI.General.OpusButton
    Public WithEvents cmdClose As UI.General.OpusButton
    Public WithEvents cmdPrint As UI.General.OpusButton
    Public WithEvents lblWorker As UI.General.OpusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblUserGroup As UI.General.OpusLabel
    Public WithEvents cboUserGroup As UI.General.OpusComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryAuditDB))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New UI.General.OpusGroupBox()
        Me.lblUserGroup = New UI.General.OpusLabel()
        Me.cboUserGroup = New UI.General.OpusComboBox()
        Me.cboDato1 = New UI.General.OpusDateTimePicker()
        Me.cboDato0 = New UI.General.OpusDateTimePicker()
        Me.cboAuditEvents = New UI.General.OpusComboBox()
        Me.cboLogin = New UI.General.OpusComboBox()
        Me.lstAuditEvents = New UI.General.OpusListBox()
        Me.cmdClearEvents = New UI.General.OpusButton()
        Me.cboWorker = New UI.General.OpusComboBox()
        Me.cmdAddPatient = New UI.General.OpusButton()
        Me.cmdClearPatients = New UI.General.OpusButton()
        Me.lstPatients = New UI.General.OpusListBox()
        Me.chkDate = New UI.General.OpusCheckBox()
        Me.chkDateTo = New UI.General.OpusCheckBox()
        Me.lblPatients = New UI.General.OpusLabel()
        Me.lblLogin = New UI.General.OpusLabel()
        Me.lblEvents = New UI.General.OpusLabel()
        Me.lblWorker = New UI.General.OpusLabel()
        Me.cmdSelect = New UI.General.OpusButton()
        Me.cmdClose = New UI.General.OpusButton()
        Me.cmdPrint = New UI.General.OpusButton()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblUserGroup)
        Me.GroupBox1.Controls.Add(Me.cboUserGroup)
        Me.GroupBox1.Controls.Add(Me.cboDato1)
        Me.GroupBox1.Controls.Add(Me.cboDato0)
        Me.GroupBox1.Controls.Add(Me.cboAuditEvents)
        Me.GroupBox1.Controls.Add(Me.cboLogin)
        Me.GroupBox1.Controls.Add(Me.lstAuditEvents)
        Me.GroupBox1.Controls.Add(Me.cmdClearEvents)
        Me.GroupBox1.Controls.Add(Me.cboWorker)
        Me.GroupBox1.Controls.Add(Me.cmdAddPatient)
        Me.GroupBox1.Controls.Add(Me.cmdClearPatients)
        Me.GroupBox1.Controls.Add(Me.lstPatients)
        Me.GroupBox1.Controls.Add(Me.chkDate)
        Me.GroupBox1.Controls.Add(Me.chkDateTo)
        Me.GroupBox1.Controls.Add(Me.lblPatients)
        Me.GroupBox1.Controls.Add(Me.lblLogin)
        Me.GroupBox1.Controls.Add(Me.lblEvents)
        Me.GroupBox1.Controls.Add(Me.lblWorker)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(943, 141)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        '
        'lblUserGroup
        '
        Me.lblUserGroup.BorderColor = System.Drawing.Color.Black
        Me.lblUserGroup.BorderWidth = 1
        Me.lblUserGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserGroup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserGroup.Location = New System.Drawing.Point(0, 113)
        Me.lblUserGroup.Name = "lblUserGroup"
        Me.lblUserGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserGroup.Size = New System.Drawing.Size(80, 14)
        Me.lblUserGroup.TabIndex = 40
        Me.lblUserGroup.Text = "User group"
        Me.lblUserGroup.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboUserGroup
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUserGroup, True)
        Me.cboUserGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cboUserGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUserGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboUserGroup, UI.General.FieldType.OpusUniqueidentifier)
        Me.cboUserGroup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUserGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUserGroup.IntegralHeight = False
        Me.cboUserGroup.Location = New System.Drawing.Point(82, 110)
        Me.ErrorProvider.SetMaxSize(Me.cboUserGroup, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUserGroup, 0)
        Me.cboUserGroup.Name = "cboUserGroup"
        Me.cboUserGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUserGroup.Size = New System.Drawing.Size(177, 22)
        Me.cboUserGroup.TabIndex = 39
        '
        'cboDato1
        '
        Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato1.Location = New System.Drawing.Point(82, 32)
        Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato1.Name = "cboDato1"
        Me.cboDato1.Size = New System.Drawing.Size(84, 20)
        Me.cboDato1.TabIndex = 3
        '
        'cboDato0
        '
        Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato0.Location = New System.Drawing.Point(82, 13)
        Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato0.Name = "cboDato0"
        Me.cboDato0.Size = New System.Drawing.Size(84, 20)
        Me.cboDato0.TabIndex = 1
        '
        'cboAuditEvents
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAuditEvents, True)
        Me.cboAuditEvents.BackColor = System.Drawing.SystemColors.Window
        Me.cboAuditEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAuditEvents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboAuditEvents, UI.General.FieldType.OpusUniqueidentifier)
        Me.cboAuditEvents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAuditEvents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAuditEvents.IntegralHeight = False
        Me.cboAuditEvents.Location = New System.Drawing.Point(625, 34)
        Me.ErrorProvider.SetMaxSize(Me.cboAuditEvents, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAuditEvents, 0)
        Me.cboAuditEvents.Name = "cboAuditEvents"
        Me.cboAuditEvents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAuditEvents.Size = New System.Drawing.Size(296, 22)
        Me.cboAuditEvents.TabIndex = 9
        '
        'cboLogin
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboLogin, True)
        Me.cboLogin.BackColor = System.Drawing.SystemColors.Window
        Me.cboLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLogin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboLogin, UI.General.FieldType.OpusUniqueidentifier)
        Me.cboLogin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLogin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLogin.IntegralHeight = False
        Me.cboLogin.Location = New System.Drawing.Point(82, 55)
        Me.ErrorProvider.SetMaxSize(Me.cboLogin, 0)
        Me.ErrorProvider.SetMinSize(Me.cboLogin, 0)
        Me.cboLogin.Name = "cboLogin"
        Me.cboLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLogin.Size = New System.Drawing.Size(177, 22)
        Me.cboLogin.TabIndex = 4
        '
        'lstAuditEvents
        '
        Me.lstAuditEvents.BackColor = System.Drawing.SystemColors.Window
        Me.lstAuditEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAuditEvents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAuditEvents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAuditEvents.ItemHeight = 14
        Me.lstAuditEvents.Location = New System.Drawing.Point(625, 55)
        Me.lstAuditEvents.Name = "lstAuditEvents"
        Me.lstAuditEvents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAuditEvents.Size = New System.Drawing.Size(296, 46)
        Me.lstAuditEvents.TabIndex = 11
        Me.lstAuditEvents.TabStop = False
        '
        'cmdClearEvents
        '
        Me.cmdClearEvents.BackColor = System.Drawing.Color.Transparent
        Me.cmdClearEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearEvents.DockingControl = Nothing
        Me.cmdClearEvents.Enabled = False
        Me.cmdClearEvents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearEvents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearEvents.Location = New System.Drawing.Point(566, 78)
        Me.cmdClearEvents.Name = "cmdClearEvents"
        Me.cmdClearEvents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearEvents.Size = New System.Drawing.Size(59, 23)
        Me.cmdClearEvents.TabIndex = 10
        Me.cmdClearEvents.TabStop = False
        Me.cmdClearEvents.Text = "Clear..."
        Me.cmdClearEvents.UseVisualStyleBackColor = False
        '
        'cboWorker
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboWorker, True)
        Me.cboWorker.BackColor = System.Drawing.SystemColors.Window
        Me.cboWorker.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboWorker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboWorker, UI.General.FieldType.OpusUniqueidentifier)
        Me.cboWorker.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWorker.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboWorker.IntegralHeight = False
        Me.cboWorker.Location = New System.Drawing.Point(82, 82)
        Me.ErrorProvider.SetMaxSize(Me.cboWorker, 0)
        Me.ErrorProvider.SetMinSize(Me.cboWorker, 0)
        Me.cboWorker.Name = "cboWorker"
        Me.cboWorker.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboWorker.Size = New System.Drawing.Size(177, 22)
        Me.cboWorker.TabIndex = 5
        '
        'cmdAddPatient
        '
        Me.cmdAddPatient.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddPatient.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddPatient.DockingControl = Nothing
        Me.cmdAddPatient.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddPatient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddPatient.Location = New System.Drawing.Point(289, 55)
        Me.cmdAddPatient.Name = "cmdAddPatient"
        Me.cmdAddPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddPatient.Size = New System.Drawing.Size(59, 23)
        Me.cmdAddPatient.TabIndex = 6
        Me.cmdAddPatient.TabStop = False
        Me.cmdAddPatient.Text = "Select..."
        Me.cmdAddPatient.UseVisualStyleBackColor = False
        '
        'cmdClearPatients
        '
        Me.cmdClearPatients.BackColor = System.Drawing.Color.Transparent
        Me.cmdClearPatients.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearPatients.DockingControl = Nothing
        Me.cmdClearPatients.Enabled = False
        Me.cmdClearPatients.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearPatients.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearPatients.Location = New System.Drawing.Point(289, 78)
        Me.cmdClearPatients.Name = "cmdClearPatients"
        Me.cmdClearPatients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearPatients.Size = New System.Drawing.Size(59, 23)
        Me.cmdClearPatients.TabIndex = 7
        Me.cmdClearPatients.TabStop = False
        Me.cmdClearPatients.Text = "Clear..."
        Me.cmdClearPatients.UseVisualStyleBackColor = False
        '
        'lstPatients
        '
        Me.lstPatients.BackColor = System.Drawing.SystemColors.Window
        Me.lstPatients.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPatients.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPatients.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPatients.ItemHeight = 14
        Me.lstPatients.Location = New System.Drawing.Point(348, 55)
        Me.lstPatients.Name = "lstPatients"
        Me.lstPatients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPatients.Size = New System.Drawing.Size(206, 46)
        Me.lstPatients.TabIndex = 8
        Me.lstPatients.TabStop = False
        '
        'chkDate
        '
        Me.chkDate.Checked = True
        Me.chkDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDate.DockingControl = Nothing
        Me.chkDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDate.Location = New System.Drawing.Point(16, 16)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDate.Size = New System.Drawing.Size(60, 17)
        Me.chkDate.TabIndex = 0
        Me.chkDate.Text = "Date:"
        Me.chkDate.UseVisualStyleBackColor = False
        '
        'chkDateTo
        '
        Me.chkDateTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDateTo.DockingControl = Nothing
        Me.chkDateTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDateTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDateTo.Location = New System.Drawing.Point(16, 35)
        Me.chkDateTo.Name = "chkDateTo"
        Me.chkDateTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDateTo.Size = New System.Drawing.Size(60, 17)
        Me.chkDateTo.TabIndex = 2
        Me.chkDateTo.Text = "to:"
        Me.chkDateTo.UseVisualStyleBackColor = False
        '
        'lblPatients
        '
        Me.lblPatients.BorderColor = System.Drawing.Color.Black
        Me.lblPatients.BorderWidth = 1
        Me.lblPatients.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatients.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatients.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPatients.Location = New System.Drawing.Point(345, 39)
        Me.lblPatients.Name = "lblPatients"
        Me.lblPatients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatients.Size = New System.Drawing.Size(58, 13)
        Me.lblPatients.TabIndex = 38
        Me.lblPatients.Text = "Patients"
        '
        'lblLogin
        '
        Me.lblLogin.BorderColor = System.Drawing.Color.Black
        Me.lblLogin.BorderWidth = 1
        Me.lblLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLogin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogin.Location = New System.Drawing.Point(0, 59)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLogin.Size = New System.Drawing.Size(80, 14)
        Me.lblLogin.TabIndex = 37
        Me.lblLogin.Text = "Login"
        Me.lblLogin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEvents
        '
        Me.lblEvents.BorderColor = System.Drawing.Color.Black
        Me.lblEvents.BorderWidth = 1
        Me.lblEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEvents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEvents.Location = New System.Drawing.Point(565, 39)
        Me.lblEvents.Name = "lblEvents"
        Me.lblEvents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEvents.Size = New System.Drawing.Size(58, 13)
        Me.lblEvents.TabIndex = 36
        Me.lblEvents.Text = "Events"
        Me.lblEvents.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblWorker
        '
        Me.lblWorker.BorderColor = System.Drawing.Color.Black
        Me.lblWorker.BorderWidth = 1
        Me.lblWorker.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWorker.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorker.Location = New System.Drawing.Point(0, 85)
        Me.lblWorker.Name = "lblWorker"
        Me.lblWorker.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorker.Size = New System.Drawing.Size(80, 14)
        Me.lblWorker.TabIndex = 35
        Me.lblWorker.Text = "Worker"
        Me.lblWorker.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelect.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.DockingControl = Nothing
        Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(791, 502)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelect.TabIndex = 14
        Me.cmdSelect.Text = "&Select"
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(872, 502)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 15
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTextAlign = UI.General.OpusButton.ImageTextAlignStyles.MiddleLeft
        Me.cmdPrint.Location = New System.Drawing.Point(761, 502)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(24, 23)
        Me.cmdPrint.TabIndex = 13
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(8, 508)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(238, 17)
        Me.ProgressBar.TabIndex = 27
        Me.ProgressBar.Visible = False
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(8, 149)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(939, 347)
        Me.TDBGrid.TabIndex = 12
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'frmQueryAuditDB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(955, 534)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TDBGrid)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmQueryAuditDB"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Query Audit Database"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
#End Region
End Class
