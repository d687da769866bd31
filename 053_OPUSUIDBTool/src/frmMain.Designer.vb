Imports OPUS.UI.DBTool
Namespace Global.OPUS.UI.DBTool
Partial Class frmMain
#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If

		MyBase.Dispose(disposing)
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.openFileDialog = New System.Windows.Forms.OpenFileDialog
		Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog
		Me.mainMenu = New System.Windows.Forms.MenuStrip
		Me.menuFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuLogout = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
		Me.menuDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCreateRallavikDentalDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCreateKassaDagbokDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCreateRallavikLabDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDeleteDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDetachAttachDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.menuAccess = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuImpExp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuQuery = New System.Windows.Forms.ToolStripMenuItem
		Me.sepAccessChange1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuDeleteRallavikUser = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDeleteEvlevanUser = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuBoost = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuBoostHigh = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuBoostNormal = New System.Windows.Forms.ToolStripMenuItem
		Me.menuMaintenance = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuBackupDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRestoreDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.menuWindow = New System.Windows.Forms.ToolStripMenuItem
		Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
		Me.dbtoolStatusStrip = New System.Windows.Forms.StatusStrip
		Me.lblActiveDB = New System.Windows.Forms.ToolStripStatusLabel
		Me.lblActiveUser = New System.Windows.Forms.ToolStripStatusLabel
		Me.RALLAVIKServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.mainMenu.SuspendLayout()
		Me.dbtoolStatusStrip.SuspendLayout()
		Me.SuspendLayout()
		'
		'mainMenu
		'
		Me.mainMenu.AllowDrop = True
		Me.mainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.menuDatabase, Me.menuAccess, Me.menuMaintenance, Me.menuWindow, Me.menuHelp})
		Me.mainMenu.Location = New System.Drawing.Point(0, 0)
		Me.mainMenu.MdiWindowListItem = Me.menuWindow
		Me.mainMenu.Name = "mainMenu"
		Me.mainMenu.Size = New System.Drawing.Size(692, 24)
		Me.mainMenu.TabIndex = 1
		'
		'menuFile
		'
		Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogout, Me.mnuExit})
		Me.menuFile.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.menuFile.Name = "menuFile"
		Me.menuFile.Size = New System.Drawing.Size(35, 20)
		Me.menuFile.Text = "File"
		'
		'mnuLogout
		'
		Me.mnuLogout.Name = "mnuLogout"
		Me.mnuLogout.Size = New System.Drawing.Size(152, 22)
		Me.mnuLogout.Text = "Logout"
		'
		'mnuExit
		'
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Size = New System.Drawing.Size(152, 22)
		Me.mnuExit.Text = "E&xit"
		'
		'menuDatabase
		'
		Me.menuDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCreateRallavikDentalDatabase, Me.mnuCreateKassaDagbokDatabase, Me.mnuCreateRallavikLabDatabase, Me.mnuDeleteDatabase, Me.mnuDetachAttachDatabase})
		Me.menuDatabase.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.menuDatabase.Name = "menuDatabase"
		Me.menuDatabase.Size = New System.Drawing.Size(65, 20)
		Me.menuDatabase.Text = "Database"
		'
		'mnuCreateRallavikDentalDatabase
		'
		Me.mnuCreateRallavikDentalDatabase.Name = "mnuCreateRallavikDentalDatabase"
		Me.mnuCreateRallavikDentalDatabase.Size = New System.Drawing.Size(236, 22)
		Me.mnuCreateRallavikDentalDatabase.Text = "Create Rallavik Dental database"
		'
		'mnuCreateKassaDagbokDatabase
		'
		Me.mnuCreateKassaDagbokDatabase.Name = "mnuCreateKassaDagbokDatabase"
		Me.mnuCreateKassaDagbokDatabase.Size = New System.Drawing.Size(236, 22)
		Me.mnuCreateKassaDagbokDatabase.Text = "Create 'Kassadagbok' database"
		Me.mnuCreateKassaDagbokDatabase.Visible = False
		'
		'mnuCreateRallavikLabDatabase
		'
		Me.mnuCreateRallavikLabDatabase.Name = "mnuCreateRallavikLabDatabase"
		Me.mnuCreateRallavikLabDatabase.Size = New System.Drawing.Size(236, 22)
		Me.mnuCreateRallavikLabDatabase.Text = "Create Rallavik Lab database"
		'
		'mnuDeleteDatabase
		'
		Me.mnuDeleteDatabase.Name = "mnuDeleteDatabase"
		Me.mnuDeleteDatabase.Size = New System.Drawing.Size(236, 22)
		Me.mnuDeleteDatabase.Text = "Delete database"
		'
		'mnuDetachAttachDatabase
		'
		Me.mnuDetachAttachDatabase.Name = "mnuDetachAttachDatabase"
		Me.mnuDetachAttachDatabase.Size = New System.Drawing.Size(236, 22)
		Me.mnuDetachAttachDatabase.Text = "Detach/Attach database"
		'
		'menuAccess
		'
		Me.menuAccess.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImpExp, Me.mnuQuery, Me.sepAccessChange1, Me.mnuDeleteRallavikUser, Me.mnuDeleteEvlevanUser, Me.mnuBoost})
		Me.menuAccess.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.menuAccess.Name = "menuAccess"
		Me.menuAccess.Size = New System.Drawing.Size(116, 20)
		Me.menuAccess.Text = "Access/change data"
		'
		'mnuImpExp
		'
		Me.mnuImpExp.Name = "mnuImpExp"
		Me.mnuImpExp.Size = New System.Drawing.Size(237, 22)
		Me.mnuImpExp.Text = "Import/Export"
		'
		'mnuQuery
		'
		Me.mnuQuery.Name = "mnuQuery"
		Me.mnuQuery.Size = New System.Drawing.Size(237, 22)
		Me.mnuQuery.Text = "Query database"
		'
		'sepAccessChange1
		'
		Me.sepAccessChange1.Name = "sepAccessChange1"
		Me.sepAccessChange1.Size = New System.Drawing.Size(234, 6)
		'
		'mnuDeleteRallavikUser
		'
		Me.mnuDeleteRallavikUser.Name = "mnuDeleteRallavikUser"
		Me.mnuDeleteRallavikUser.Size = New System.Drawing.Size(237, 22)
		Me.mnuDeleteRallavikUser.Text = "Reset user 'Rallavik'"
		'
		'mnuDeleteEvlevanUser
		'
		Me.mnuDeleteEvlevanUser.Name = "mnuDeleteEvlevanUser"
		Me.mnuDeleteEvlevanUser.Size = New System.Drawing.Size(237, 22)
		Me.mnuDeleteEvlevanUser.Text = "Reset user 'Evlevan'"
		Me.mnuDeleteEvlevanUser.Visible = False
		'
		'mnuBoost
		'
		Me.mnuBoost.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBoostHigh, Me.mnuBoostNormal})
		Me.mnuBoost.Name = "mnuBoost"
		Me.mnuBoost.Size = New System.Drawing.Size(237, 22)
		Me.mnuBoost.Text = "SQL Server priority on Windows"
		'
		'mnuBoostHigh
		'
		Me.mnuBoostHigh.Name = "mnuBoostHigh"
		Me.mnuBoostHigh.Size = New System.Drawing.Size(118, 22)
		Me.mnuBoostHigh.Text = "High"
		'
		'mnuBoostNormal
		'
		Me.mnuBoostNormal.Name = "mnuBoostNormal"
		Me.mnuBoostNormal.Size = New System.Drawing.Size(118, 22)
		Me.mnuBoostNormal.Text = "Normal"
		'
		'menuMaintenance
		'
		Me.menuMaintenance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackupDatabase, Me.mnuRestoreDatabase, Me.RALLAVIKServiceToolStripMenuItem})
		Me.menuMaintenance.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.menuMaintenance.Name = "menuMaintenance"
		Me.menuMaintenance.Size = New System.Drawing.Size(80, 20)
		Me.menuMaintenance.Text = "Maintenance"
		'
		'mnuBackupDatabase
		'
		Me.mnuBackupDatabase.Name = "mnuBackupDatabase"
		Me.mnuBackupDatabase.Size = New System.Drawing.Size(171, 22)
		Me.mnuBackupDatabase.Text = "Backup database"
		'
		'mnuRestoreDatabase
		'
		Me.mnuRestoreDatabase.Name = "mnuRestoreDatabase"
		Me.mnuRestoreDatabase.Size = New System.Drawing.Size(171, 22)
		Me.mnuRestoreDatabase.Text = "Restore database"
		'
		'menuWindow
		'
		Me.menuWindow.Name = "menuWindow"
		Me.menuWindow.Size = New System.Drawing.Size(57, 20)
		Me.menuWindow.Text = "Window"
		'
		'menuHelp
		'
		Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout})
		Me.menuHelp.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.menuHelp.Name = "menuHelp"
		Me.menuHelp.Size = New System.Drawing.Size(40, 20)
		Me.menuHelp.Text = "Help"
		'
		'mnuAbout
		'
		Me.mnuAbout.Name = "mnuAbout"
		Me.mnuAbout.Size = New System.Drawing.Size(152, 22)
		Me.mnuAbout.Text = "About"
		'
		'dbtoolStatusStrip
		'
		Me.dbtoolStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblActiveDB, Me.lblActiveUser})
		Me.dbtoolStatusStrip.Location = New System.Drawing.Point(0, 544)
		Me.dbtoolStatusStrip.Name = "dbtoolStatusStrip"
		Me.dbtoolStatusStrip.Size = New System.Drawing.Size(692, 22)
		Me.dbtoolStatusStrip.TabIndex = 3
		Me.dbtoolStatusStrip.Text = "StatusStrip1"
		'
		'lblActiveDB
		'
		Me.lblActiveDB.BackColor = System.Drawing.Color.Transparent
		Me.lblActiveDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.lblActiveDB.Name = "lblActiveDB"
		Me.lblActiveDB.Size = New System.Drawing.Size(152, 17)
		Me.lblActiveDB.Text = "Database: <ActiveDatabase>"
		'
		'lblActiveUser
		'
		Me.lblActiveUser.BackColor = System.Drawing.Color.Transparent
		Me.lblActiveUser.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
		Me.lblActiveUser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.lblActiveUser.Name = "lblActiveUser"
		Me.lblActiveUser.Size = New System.Drawing.Size(108, 17)
		Me.lblActiveUser.Text = "User: <ActiveUser>"
		'
		'RALLAVIKServiceToolStripMenuItem
		'
		Me.RALLAVIKServiceToolStripMenuItem.Name = "RALLAVIKServiceToolStripMenuItem"
		Me.RALLAVIKServiceToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
		Me.RALLAVIKServiceToolStripMenuItem.Text = "RALLAVIKService"
		'
		'frmMain
		'
		Me.BackColor = System.Drawing.SystemColors.AppWorkspace
		Me.ClientSize = New System.Drawing.Size(692, 566)
		Me.Controls.Add(Me.dbtoolStatusStrip)
		Me.Controls.Add(Me.mainMenu)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.IsMdiContainer = True
		Me.Location = New System.Drawing.Point(11, 30)
		Me.MainMenuStrip = Me.mainMenu
		Me.MinimumSize = New System.Drawing.Size(350, 300)
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Database Tool"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mainMenu.ResumeLayout(False)
		Me.mainMenu.PerformLayout()
		Me.dbtoolStatusStrip.ResumeLayout(False)
		Me.dbtoolStatusStrip.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents menuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dbtoolStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuLogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Dim openFileDialog As System.Windows.Forms.OpenFileDialog
    Dim saveFileDialog As System.Windows.Forms.SaveFileDialog
    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuCreateRallavikDentalDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuCreateKassaDagbokDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuCreateRallavikLabDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDeleteDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDetachAttachDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuImpExp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuQuery As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents sepAccessChange1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuDeleteRallavikUser As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDeleteEvlevanUser As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuBoostHigh As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuBoostNormal As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuBoost As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuAccess As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRestoreDatabase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuMaintenance As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mainMenu As System.Windows.Forms.MenuStrip
    Private WithEvents lblActiveDB As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents lblActiveUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RALLAVIKServiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
End Namespace
