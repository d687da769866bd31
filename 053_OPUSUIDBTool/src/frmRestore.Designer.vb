Partial Class frmRestore
	Inherits OPUS.UI.General.frmBase

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then components.Dispose()
            If Me.ShowIcon And Not Me.Icon Is Nothing Then
                Me.Icon.Dispose()
                Me.Icon = Nothing
            End If
            Me._bOpusDatabaseTool = Nothing
        End If
        MyBase.Dispose(Disposing)
    End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private components As System.ComponentModel.IContainer
    Private openFileDialog As System.Windows.Forms.OpenFileDialog
	Private WithEvents cmdClose As OPUS.UI.General.OpusButton
	Private WithEvents cmdRestore As OPUS.UI.General.OpusButton
	Private WithEvents optRestoreNewDatabase As OPUS.UI.General.OpusRadioButton
    Private WithEvents txtDestinationDatabaseName As OPUS.UI.General.OpusTextBox
	Private WithEvents cmdBrowse As OPUS.UI.General.OpusButton
    Private WithEvents txtDestinationDatabaseFolder As OPUS.UI.General.OpusTextBox
	Private WithEvents cboDestinationDatabases As OPUS.UI.General.OpusComboBox
    Private WithEvents optRestoreExistingDatabase As OPUS.UI.General.OpusRadioButton
    Private WithEvents lblDestinationDatabaseFolder As OPUS.UI.General.OpusLabel
    Private WithEvents lblDataBackupSets As OPUS.UI.General.OpusLabel
    Private WithEvents cboDataBackupSets As OPUS.UI.General.OpusComboBox
    Private WithEvents dgvBackupSets As OPUS.UI.General.OpusDataGridView
    Private WithEvents cmdUncheckAll As OPUS.UI.General.OpusButton
    Private WithEvents cmdLoadBackup As OPUS.UI.General.OpusButton
    Private WithEvents lblDestinationDatabaseName As OPUS.UI.General.OpusLabel
    Private WithEvents lblDestinationDatabase As OPUS.UI.General.OpusLabel
    Private WithEvents grpRestoreDestination As OPUS.UI.General.OpusGroupBox
    Private WithEvents grpRestoreSource As OPUS.UI.General.OpusGroupBox
    Private WithEvents lblBackupDevice As OPUS.UI.General.OpusLabel
    Private WithEvents txtBackupDevice As OPUS.UI.General.OpusTextBox
    Private WithEvents lblBackupSets As OPUS.UI.General.OpusLabel
    Private WithEvents cmdCheckAll As OPUS.UI.General.OpusButton
    Private WithEvents colRestore As System.Windows.Forms.DataGridViewCheckBoxColumn
    Private WithEvents colPosition As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents colSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents folderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblBackupPercent As OPUS.UI.General.OpusLabel
    Friend WithEvents pgbBackup As System.Windows.Forms.ProgressBar
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRestore))
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdRestore = New OPUS.UI.General.OpusButton()
        Me.optRestoreNewDatabase = New OPUS.UI.General.OpusRadioButton()
        Me.txtDestinationDatabaseName = New OPUS.UI.General.OpusTextBox()
        Me.cmdBrowse = New OPUS.UI.General.OpusButton()
        Me.txtDestinationDatabaseFolder = New OPUS.UI.General.OpusTextBox()
        Me.cboDestinationDatabases = New OPUS.UI.General.OpusComboBox()
        Me.optRestoreExistingDatabase = New OPUS.UI.General.OpusRadioButton()
        Me.lblDestinationDatabaseFolder = New OPUS.UI.General.OpusLabel()
        Me.lblDataBackupSets = New OPUS.UI.General.OpusLabel()
        Me.cboDataBackupSets = New OPUS.UI.General.OpusComboBox()
        Me.dgvBackupSets = New OPUS.UI.General.OpusDataGridView()
        Me.colRestore = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPosition = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdUncheckAll = New OPUS.UI.General.OpusButton()
        Me.cmdLoadBackup = New OPUS.UI.General.OpusButton()
        Me.lblDestinationDatabaseName = New OPUS.UI.General.OpusLabel()
        Me.lblDestinationDatabase = New OPUS.UI.General.OpusLabel()
        Me.grpRestoreDestination = New OPUS.UI.General.OpusGroupBox()
        Me.pgbBackup = New System.Windows.Forms.ProgressBar()
        Me.lblBackupPercent = New OPUS.UI.General.OpusLabel()
        Me.lblBackupSets = New OPUS.UI.General.OpusLabel()
        Me.lblBackupDevice = New OPUS.UI.General.OpusLabel()
        Me.txtBackupDevice = New OPUS.UI.General.OpusTextBox()
        Me.cmdCheckAll = New OPUS.UI.General.OpusButton()
        Me.grpRestoreSource = New OPUS.UI.General.OpusGroupBox()
        Me.folderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBackupSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRestoreDestination.SuspendLayout()
        Me.grpRestoreSource.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(457, 455)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdRestore
        '
        Me.cmdRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestore.BackColor = System.Drawing.Color.Transparent
        Me.cmdRestore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRestore.DockingControl = Nothing
        Me.cmdRestore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRestore.Location = New System.Drawing.Point(382, 455)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRestore.Size = New System.Drawing.Size(75, 23)
        Me.cmdRestore.TabIndex = 2
        Me.cmdRestore.Text = "&Restore"
        Me.cmdRestore.UseVisualStyleBackColor = False
        '
        'optRestoreNewDatabase
        '
        Me.optRestoreNewDatabase.BackColor = System.Drawing.Color.Transparent
        Me.optRestoreNewDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRestoreNewDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRestoreNewDatabase.Location = New System.Drawing.Point(6, 68)
        Me.optRestoreNewDatabase.Name = "optRestoreNewDatabase"
        Me.optRestoreNewDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRestoreNewDatabase.Size = New System.Drawing.Size(338, 20)
        Me.optRestoreNewDatabase.TabIndex = 3
        Me.optRestoreNewDatabase.TabStop = True
        Me.optRestoreNewDatabase.Text = "Restore to a new database"
        Me.optRestoreNewDatabase.UseVisualStyleBackColor = False
        '
        'txtDestinationDatabaseName
        '
        Me.txtDestinationDatabaseName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDestinationDatabaseName, True)
        Me.txtDestinationDatabaseName.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestinationDatabaseName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDestinationDatabaseName, OPUS.UI.General.FieldType.Region)
        Me.txtDestinationDatabaseName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestinationDatabaseName.Location = New System.Drawing.Point(164, 91)
        Me.txtDestinationDatabaseName.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDestinationDatabaseName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDestinationDatabaseName, 0)
        Me.txtDestinationDatabaseName.Name = "txtDestinationDatabaseName"
        Me.txtDestinationDatabaseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestinationDatabaseName.Size = New System.Drawing.Size(200, 20)
        Me.txtDestinationDatabaseName.TabIndex = 5
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.DockingControl = Nothing
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(370, 119)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdBrowse.TabIndex = 8
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtDestinationDatabaseFolder
        '
        Me.txtDestinationDatabaseFolder.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDestinationDatabaseFolder, True)
        Me.txtDestinationDatabaseFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestinationDatabaseFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDestinationDatabaseFolder, OPUS.UI.General.FieldType.Region)
        Me.txtDestinationDatabaseFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestinationDatabaseFolder.Location = New System.Drawing.Point(164, 119)
        Me.txtDestinationDatabaseFolder.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDestinationDatabaseFolder, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDestinationDatabaseFolder, 0)
        Me.txtDestinationDatabaseFolder.Name = "txtDestinationDatabaseFolder"
        Me.txtDestinationDatabaseFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestinationDatabaseFolder.Size = New System.Drawing.Size(200, 20)
        Me.txtDestinationDatabaseFolder.TabIndex = 7
        '
        'cboDestinationDatabases
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDestinationDatabases, True)
        Me.cboDestinationDatabases.BackColor = System.Drawing.SystemColors.Window
        Me.cboDestinationDatabases.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDestinationDatabases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDestinationDatabases, OPUS.UI.General.FieldType.Region)
        Me.cboDestinationDatabases.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDestinationDatabases.IntegralHeight = False
        Me.cboDestinationDatabases.Location = New System.Drawing.Point(164, 39)
        Me.ErrorProvider.SetMaxSize(Me.cboDestinationDatabases, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDestinationDatabases, 0)
        Me.cboDestinationDatabases.Name = "cboDestinationDatabases"
        Me.cboDestinationDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDestinationDatabases.Size = New System.Drawing.Size(200, 21)
        Me.cboDestinationDatabases.TabIndex = 2
        '
        'optRestoreExistingDatabase
        '
        Me.optRestoreExistingDatabase.BackColor = System.Drawing.Color.Transparent
        Me.optRestoreExistingDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRestoreExistingDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRestoreExistingDatabase.Location = New System.Drawing.Point(6, 19)
        Me.optRestoreExistingDatabase.Name = "optRestoreExistingDatabase"
        Me.optRestoreExistingDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRestoreExistingDatabase.Size = New System.Drawing.Size(338, 20)
        Me.optRestoreExistingDatabase.TabIndex = 0
        Me.optRestoreExistingDatabase.TabStop = True
        Me.optRestoreExistingDatabase.Text = "Restore an existing database"
        Me.optRestoreExistingDatabase.UseVisualStyleBackColor = False
        '
        'lblDestinationDatabaseFolder
        '
        Me.lblDestinationDatabaseFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestinationDatabaseFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDestinationDatabaseFolder.Location = New System.Drawing.Point(22, 118)
        Me.lblDestinationDatabaseFolder.Name = "lblDestinationDatabaseFolder"
        Me.lblDestinationDatabaseFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestinationDatabaseFolder.Size = New System.Drawing.Size(120, 20)
        Me.lblDestinationDatabaseFolder.TabIndex = 6
        Me.lblDestinationDatabaseFolder.Text = "Database folder:"
        '
        'lblDataBackupSets
        '
        Me.lblDataBackupSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataBackupSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataBackupSets.Location = New System.Drawing.Point(22, 191)
        Me.lblDataBackupSets.Name = "lblDataBackupSets"
        Me.lblDataBackupSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataBackupSets.Size = New System.Drawing.Size(130, 19)
        Me.lblDataBackupSets.TabIndex = 5
        Me.lblDataBackupSets.Text = "Show backup sets from:"
        '
        'cboDataBackupSets
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDataBackupSets, True)
        Me.cboDataBackupSets.BackColor = System.Drawing.SystemColors.Window
        Me.cboDataBackupSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDataBackupSets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDataBackupSets, OPUS.UI.General.FieldType.Region)
        Me.cboDataBackupSets.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDataBackupSets.IntegralHeight = False
        Me.cboDataBackupSets.Location = New System.Drawing.Point(164, 188)
        Me.ErrorProvider.SetMaxSize(Me.cboDataBackupSets, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDataBackupSets, 0)
        Me.cboDataBackupSets.Name = "cboDataBackupSets"
        Me.cboDataBackupSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDataBackupSets.Size = New System.Drawing.Size(200, 21)
        Me.cboDataBackupSets.TabIndex = 6
        '
        'dgvBackupSets
        '
        Me.dgvBackupSets.AllowUserToAddRows = False
        Me.dgvBackupSets.AllowUserToDeleteRows = False
        Me.dgvBackupSets.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBackupSets.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvBackupSets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBackupSets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRestore, Me.colPosition, Me.colType, Me.colDate, Me.colSize})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvBackupSets.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvBackupSets.Location = New System.Drawing.Point(25, 73)
        Me.dgvBackupSets.Name = "dgvBackupSets"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBackupSets.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvBackupSets.RowHeadersVisible = False
        Me.dgvBackupSets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBackupSets.Size = New System.Drawing.Size(472, 104)
        Me.dgvBackupSets.TabIndex = 4
        '
        'colRestore
        '
        Me.colRestore.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colRestore.FillWeight = 10.0!
        Me.colRestore.HeaderText = "Restore"
        Me.colRestore.Name = "colRestore"
        Me.colRestore.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRestore.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colRestore.Width = 69
        '
        'colPosition
        '
        Me.colPosition.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colPosition.FillWeight = 10.0!
        Me.colPosition.HeaderText = "Position"
        Me.colPosition.Name = "colPosition"
        Me.colPosition.ReadOnly = True
        Me.colPosition.Width = 69
        '
        'colType
        '
        Me.colType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colType.FillWeight = 10.0!
        Me.colType.HeaderText = "Type"
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        Me.colType.Width = 56
        '
        'colDate
        '
        Me.colDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDate.FillWeight = 10.0!
        Me.colDate.HeaderText = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        Me.colDate.Width = 55
        '
        'colSize
        '
        Me.colSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colSize.FillWeight = 10.0!
        Me.colSize.HeaderText = "Size"
        Me.colSize.Name = "colSize"
        Me.colSize.ReadOnly = True
        '
        'cmdUncheckAll
        '
        Me.cmdUncheckAll.BackColor = System.Drawing.Color.Transparent
        Me.cmdUncheckAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUncheckAll.DockingControl = Nothing
        Me.cmdUncheckAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUncheckAll.Location = New System.Drawing.Point(131, 222)
        Me.cmdUncheckAll.Name = "cmdUncheckAll"
        Me.cmdUncheckAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUncheckAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdUncheckAll.TabIndex = 8
        Me.cmdUncheckAll.Text = "&Uncheck all"
        Me.cmdUncheckAll.UseVisualStyleBackColor = False
        '
        'cmdLoadBackup
        '
        Me.cmdLoadBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLoadBackup.BackColor = System.Drawing.Color.Transparent
        Me.cmdLoadBackup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadBackup.DockingControl = Nothing
        Me.cmdLoadBackup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadBackup.Location = New System.Drawing.Point(370, 16)
        Me.cmdLoadBackup.Name = "cmdLoadBackup"
        Me.cmdLoadBackup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadBackup.Size = New System.Drawing.Size(24, 21)
        Me.cmdLoadBackup.TabIndex = 2
        Me.cmdLoadBackup.Text = "..."
        Me.cmdLoadBackup.UseVisualStyleBackColor = False
        '
        'lblDestinationDatabaseName
        '
        Me.lblDestinationDatabaseName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestinationDatabaseName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDestinationDatabaseName.Location = New System.Drawing.Point(22, 91)
        Me.lblDestinationDatabaseName.Name = "lblDestinationDatabaseName"
        Me.lblDestinationDatabaseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestinationDatabaseName.Size = New System.Drawing.Size(120, 20)
        Me.lblDestinationDatabaseName.TabIndex = 4
        Me.lblDestinationDatabaseName.Text = "New database name:"
        '
        'lblDestinationDatabase
        '
        Me.lblDestinationDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestinationDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDestinationDatabase.Location = New System.Drawing.Point(22, 42)
        Me.lblDestinationDatabase.Name = "lblDestinationDatabase"
        Me.lblDestinationDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestinationDatabase.Size = New System.Drawing.Size(120, 20)
        Me.lblDestinationDatabase.TabIndex = 1
        Me.lblDestinationDatabase.Text = "Database:"
        '
        'grpRestoreDestination
        '
        Me.grpRestoreDestination.Controls.Add(Me.pgbBackup)
        Me.grpRestoreDestination.Controls.Add(Me.lblBackupPercent)
        Me.grpRestoreDestination.Controls.Add(Me.optRestoreExistingDatabase)
        Me.grpRestoreDestination.Controls.Add(Me.lblDestinationDatabase)
        Me.grpRestoreDestination.Controls.Add(Me.cboDestinationDatabases)
        Me.grpRestoreDestination.Controls.Add(Me.optRestoreNewDatabase)
        Me.grpRestoreDestination.Controls.Add(Me.lblDestinationDatabaseName)
        Me.grpRestoreDestination.Controls.Add(Me.txtDestinationDatabaseName)
        Me.grpRestoreDestination.Controls.Add(Me.lblDestinationDatabaseFolder)
        Me.grpRestoreDestination.Controls.Add(Me.txtDestinationDatabaseFolder)
        Me.grpRestoreDestination.Controls.Add(Me.cmdBrowse)
        Me.grpRestoreDestination.Cursor = System.Windows.Forms.Cursors.Default
        Me.grpRestoreDestination.Location = New System.Drawing.Point(12, 269)
        Me.grpRestoreDestination.Name = "grpRestoreDestination"
        Me.grpRestoreDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpRestoreDestination.Size = New System.Drawing.Size(520, 180)
        Me.grpRestoreDestination.TabIndex = 1
        Me.grpRestoreDestination.TabStop = False
        Me.grpRestoreDestination.Text = "Destination for restore"
        '
        'pgbBackup
        '
        Me.pgbBackup.Location = New System.Drawing.Point(164, 151)
        Me.pgbBackup.Name = "pgbBackup"
        Me.pgbBackup.Size = New System.Drawing.Size(200, 23)
        Me.pgbBackup.Step = 5
        Me.pgbBackup.TabIndex = 10
        '
        'lblBackupPercent
        '
        Me.lblBackupPercent.AutoSize = True
        Me.lblBackupPercent.Location = New System.Drawing.Point(164, 146)
        Me.lblBackupPercent.Name = "lblBackupPercent"
        Me.lblBackupPercent.Size = New System.Drawing.Size(0, 13)
        Me.lblBackupPercent.TabIndex = 9
        '
        'lblBackupSets
        '
        Me.lblBackupSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackupSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackupSets.Location = New System.Drawing.Point(22, 53)
        Me.lblBackupSets.Name = "lblBackupSets"
        Me.lblBackupSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackupSets.Size = New System.Drawing.Size(139, 17)
        Me.lblBackupSets.TabIndex = 3
        Me.lblBackupSets.Text = "Backup sets:"
        '
        'lblBackupDevice
        '
        Me.lblBackupDevice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackupDevice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackupDevice.Location = New System.Drawing.Point(22, 25)
        Me.lblBackupDevice.Name = "lblBackupDevice"
        Me.lblBackupDevice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackupDevice.Size = New System.Drawing.Size(120, 17)
        Me.lblBackupDevice.TabIndex = 0
        Me.lblBackupDevice.Text = "Backup device:"
        '
        'txtBackupDevice
        '
        Me.txtBackupDevice.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBackupDevice, True)
        Me.txtBackupDevice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBackupDevice, OPUS.UI.General.FieldType.Region)
        Me.txtBackupDevice.Location = New System.Drawing.Point(164, 22)
        Me.txtBackupDevice.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBackupDevice, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBackupDevice, 0)
        Me.txtBackupDevice.Name = "txtBackupDevice"
        Me.txtBackupDevice.ReadOnly = True
        Me.txtBackupDevice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBackupDevice.Size = New System.Drawing.Size(200, 20)
        Me.txtBackupDevice.TabIndex = 1
        Me.txtBackupDevice.Text = "<BackupDevice>"
        '
        'cmdCheckAll
        '
        Me.cmdCheckAll.BackColor = System.Drawing.Color.Transparent
        Me.cmdCheckAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckAll.DockingControl = Nothing
        Me.cmdCheckAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckAll.Location = New System.Drawing.Point(25, 222)
        Me.cmdCheckAll.Name = "cmdCheckAll"
        Me.cmdCheckAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdCheckAll.TabIndex = 7
        Me.cmdCheckAll.Text = "&Check all"
        Me.cmdCheckAll.UseVisualStyleBackColor = False
        '
        'grpRestoreSource
        '
        Me.grpRestoreSource.Controls.Add(Me.lblBackupDevice)
        Me.grpRestoreSource.Controls.Add(Me.lblBackupSets)
        Me.grpRestoreSource.Controls.Add(Me.txtBackupDevice)
        Me.grpRestoreSource.Controls.Add(Me.cmdLoadBackup)
        Me.grpRestoreSource.Controls.Add(Me.lblDataBackupSets)
        Me.grpRestoreSource.Controls.Add(Me.dgvBackupSets)
        Me.grpRestoreSource.Controls.Add(Me.cboDataBackupSets)
        Me.grpRestoreSource.Controls.Add(Me.cmdCheckAll)
        Me.grpRestoreSource.Controls.Add(Me.cmdUncheckAll)
        Me.grpRestoreSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.grpRestoreSource.Location = New System.Drawing.Point(12, 9)
        Me.grpRestoreSource.Name = "grpRestoreSource"
        Me.grpRestoreSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpRestoreSource.Size = New System.Drawing.Size(520, 254)
        Me.grpRestoreSource.TabIndex = 0
        Me.grpRestoreSource.TabStop = False
        Me.grpRestoreSource.Text = "Source for restore"
        '
        'frmRestore
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(544, 483)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdRestore)
        Me.Controls.Add(Me.grpRestoreDestination)
        Me.Controls.Add(Me.grpRestoreSource)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(218, 172)
        Me.MinimumSize = New System.Drawing.Size(552, 500)
        Me.Name = "frmRestore"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restore database"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBackupSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRestoreDestination.ResumeLayout(False)
        Me.grpRestoreDestination.PerformLayout()
        Me.grpRestoreSource.ResumeLayout(False)
        Me.grpRestoreSource.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
