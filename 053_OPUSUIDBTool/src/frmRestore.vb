' Restores a SQL Server database from a backup file through SMO, into either an existing database
' or a new one created in a chosen folder. LoadBackup reads every backup set of the chosen file
' into _backupSetList. FillDataBackupSets lists the full-database sets in a combo box, and picking
' one makes FillBackupSets show that set and every later set in a grid, all checked. Checking a
' row checks all earlier rows and unchecking one unchecks all later rows, and the _updatingData
' flag stops these writes from cascading again. Restore sends the checked sets to
' SmoFunctions.RestoreDatabase, refuses the database named in the login info, and reports progress
' and server messages through SMO event handlers. SetControls runs after most changes to work out
' again which controls are enabled.
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.ServiceProcess
Imports OPUS.Data.DBTool
Imports OPUS.UI.General
Imports OPUS.DataAccess
Imports OPUS.BusinessLogic
Imports OPUS.UI.DBTools
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Partial Public Class frmRestore
    Inherits OPUS.UI.General.frmBase

#Region "Declaration Region"
#End Region

#Region "Constructor Region"
    ''' <summary>
    ''' This constructor is private and throws if reached, so every instance has to be built through
    ''' the LoginInfo overload.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        Throw New NotSupportedException
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before Translate, because Translate writes captions onto the
    ''' controls the designer creates.
    ''' </summary>
    Public Sub New(ByVal loginInfo As OPUS.General.LoginInfo)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' translate
        Translate()

        ' The login info held by this object supplies the server instance, the connection string
        ' and the protected database name used throughout the form.
        Me._bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)

        ' Field initializers run right after MyBase.New, so this assignment replaces the Nothing
        ' given to _backupSetList in its declaration. The list is therefore never Nothing before
        ' the first backup is loaded.
        Me._backupSetList = New List(Of SmoFunctions.BackupSet)
    End Sub

#End Region


#Region "Property Region"
#End Region

#Region "Public Methods Region"
#End Region

#Region "Private Methods Region"

#End Region

#Region "Class Declaration Region"

    ''' <summary>
    ''' True while CheckBackupSets writes checkbox cells. The cell event handlers test it so those
    ''' programmatic writes do not start another round of cascading checks.
    ''' </summary>
    Private _updatingData As Boolean = False

    Private _bOpusDatabaseTool As BOpusDatabaseTool

#End Region

#Region "Load, Unload Method Region"


    ''' <summary>
    ''' Checking the option button raises its CheckedChanged handler before anything is filled.
    ''' Clear empties the folder box just before it is set to the server's default data path. The
    ''' Finally block makes sure the enabled state is worked out even if a step fails.
    ''' </summary>
    Private Sub frmRestore_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Me.optRestoreExistingDatabase.Checked = True

            Me.Clear()
            Me.ClearBackup()
            Me.FillDatabases()

            Me.txtDestinationDatabaseFolder.Text = _
                DatabaseTool.GetDefaultDataPath()


            Me.cmdLoadBackup.Select()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            Me.SetControls()
        End Try
    End Sub

#End Region

#Region "Clear Method Region"

    ''' <summary>
    ''' Only the backup path and folder boxes are emptied; the new database name and the grid are
    ''' left untouched.
    ''' </summary>
    Private Sub Clear()
        Me.txtBackupDevice.Clear()
        Me.txtDestinationDatabaseFolder.Clear()
    End Sub

    ''' <summary>
    ''' The wait cursor is put back in both Catch and Finally. A failed lookup shows the resource
    ''' message followed by the exception text on a new line, and leaves the combo box as
    ''' FillDatabaseComboBox left it.
    ''' </summary>
    Private Sub FillDatabases()
        Dim currentCursor As Cursor = Me.Cursor

        Me.Cursor = Cursors.WaitCursor
        Try
            'Populate databases combobox
            DatabaseTool.FillDatabaseComboBox(Me.cboDestinationDatabases, _
                Me._bOpusDatabaseTool.LoginInfo)

        Catch ex As Exception
            Me.Cursor = currentCursor

            Dim so As String = My.Resources.resGetDatabasesFailed
            so &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(so)
            OPUS.UI.General.UserMessage.ShowInformation(Me, so)
            Me.Refresh()
        Finally
            Me.SetControls()
            Me.Cursor = currentCursor
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from _backupSetList for the full-database set chosen in the combo box.
    ''' With sets whose FileNumber is 1 (Database), 2 (Log), 3 (Database) and 4 (Log), choosing set
    ''' 3 shows rows for 3 and 4, in list order. When no backup is loaded or nothing is selected,
    ''' the grid stays empty.
    ''' </summary>
    Private Sub FillBackupSets()
        Try
            ' clear backup
            Me.ClearBackup()

            ' Or evaluates both sides, so both the list and the combo box must exist here.
            If Me._backupSetList.Count = 0 Or Me.cboDataBackupSets.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' get selected backupset based on combobox
            Dim selectedBackupSet As SmoFunctions.BackupSet = Nothing
            selectedBackupSet = CType(Me.cboDataBackupSets.SelectedItem, SmoFunctions.BackupSet)

            ' Designer columns are kept, and each one is bound by name to a DataTable column of
            ' the same name through DataPropertyName.
            Me.dgvBackupSets.AutoGenerateColumns = False

            ' create datatable with identic structure of the datagridview control
            Dim dt As New DataTable("DataGridViewRow")
            For Each dgvColumn As DataGridViewColumn In Me.dgvBackupSets.Columns
                dt.Columns.Add(dgvColumn.Name, GetType(Object))
                dgvColumn.DataPropertyName = dgvColumn.Name
                dgvColumn.ValueType = GetType(Object)
            Next

            ' filling the datatable with appropriate info
            For Each backupSet As SmoFunctions.BackupSet In Me._backupSetList
                ' check if backupset is later than selected and add it to
                If backupSet.FileNumber >= selectedBackupSet.FileNumber Then
                    ' Rows.Add with an object array fills columns by position. The values must
                    ' therefore follow the grid's column order: restore flag, position, type,
                    ' date, size.
                    Dim record(4) As Object
                    Dim isChecked As Boolean = False
                    Dim position As Integer = backupSet.FileNumber
                    Dim backupType As String = backupSet.BackupType.ToString
                    Dim backupDate As String = backupSet.ShortBackupDateTime
                    Dim size As Long = backupSet.BackupSize

                    ' Rows start unchecked here. CheckAllBackupSets below then sets every row to
                    ' checked.
                    record = New Object() {isChecked, position, backupType, backupDate, size}
                    dt.Rows.Add(record)
                End If
            Next

            ' binding the datasource of the datagridview to the datatable
            Me.dgvBackupSets.DataSource = dt

            ' turn on/off the datagridview
            Me.dgvBackupSets.Enabled = (Me.dgvBackupSets.Rows.Count <> 0)

            ' remove selected rows of backup set grid view initially
            If Me.dgvBackupSets.SelectedRows.Count <> 0 Then
                ' Clears the default selection on the first row after binding, so no row looks
                ' highlighted.
                Me.dgvBackupSets.SelectedRows(0).Selected = False
            End If

            ' check all backup sets
            Me.CheckAllBackupSets()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            Me.SetControls()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo box with only the sets of type Database, in the reverse of the order
    ''' GetBackupSets returned them.
    ''' </summary>
    Private Sub FillDataBackupSets()
        Dim dataBackupSets As List(Of SmoFunctions.BackupSet) = Nothing

        Try
            ' clear data backup set combobox
            Me.cboDataBackupSets.DataSource = Nothing
            Me.cboDataBackupSets.Items.Clear()
            Me.cboDataBackupSets.Text = ""

            dataBackupSets = Nothing
            dataBackupSets = New List(Of SmoFunctions.BackupSet)

            ' iterate the whole backup set list
            For Each backupSet As SmoFunctions.BackupSet In Me._backupSetList
                ' check if backup set is a Database backup type and add it to the dataBackupSet
                If backupSet.BackupType = SmoFunctions.BackupType.Database Then
                    dataBackupSets.Add(backupSet)
                End If
            Next

            ' reverse list
            dataBackupSets.Reverse()

            ' binding the datasource of data backup sets combobox to the dataBackupSets
            Me.cboDataBackupSets.DataSource = dataBackupSets
            ' These are property names of SmoFunctions.BackupSet: the combo box shows
            ' ShortDisplayedName and uses ID as its value.
            Me.cboDataBackupSets.DisplayMember = "ShortDisplayedName"
            Me.cboDataBackupSets.ValueMember = "ID"

            ' set SelectedIndex to first item
            If Me.cboDataBackupSets.Items.Count <> 0 Then
                ' Setting -1 and then 0 makes SelectedIndexChanged fire even when binding already
                ' left the index at 0. That event is what calls FillBackupSets to fill the grid.
                Me.cboDataBackupSets.SelectedIndex = -1
                Me.cboDataBackupSets.SelectedIndex = 0
            Else
                Me.cboDataBackupSets.SelectedIndex = -1
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            Me.SetControls()
        End Try
    End Sub
#End Region

#Region "Browse Method Region"
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Try
            ' Only the folder is chosen in this dialog; the file name of the new database comes
            ' from the name box.
            Dim newDatabaseName As String = Me.txtDestinationDatabaseName.Text.Trim
            Dim oldDatabaseName As String = ""

            If (newDatabaseName <> "") Then
                oldDatabaseName = String.Format("{0}.mdf", newDatabaseName)
            Else
                oldDatabaseName = ""
            End If

            ' The trailing backslash opens the dialog inside the current folder.
            Me.folderBrowserDialog.SelectedPath = Me.txtDestinationDatabaseFolder.Text & "\"

            ' show the dialogbox
            Dim result As DialogResult = Me.folderBrowserDialog.ShowDialog(Me)

            ' refreshing the Window
            Me.Refresh()

            ' check if result is OK
            If (result = Windows.Forms.DialogResult.OK) Then
                Dim directoryPath As String = Me.folderBrowserDialog.SelectedPath
                ' The folder is stored without a trailing separator, so a selection of C:\Data\ is
                ' stored as C:\Data.
                If directoryPath.EndsWith("\") Then
                    Me.txtDestinationDatabaseFolder.Text = directoryPath.Substring(0, directoryPath.Length - 1)
                Else
                    Me.txtDestinationDatabaseFolder.Text = directoryPath
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

#End Region

#Region "Datagrid Control Region"


    Private Sub dgvBackupSets_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvBackupSets.CellFormatting

    End Sub

    ''' <summary>
    ''' Clicks on the checkbox are toggled here by writing the cell value. That write raises
    ''' CellValueChanged, which does the cascading. Index -1 is the header row.
    ''' </summary>
    Private Sub dgvBackupSets_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBackupSets.CellContentClick
        Try
            If Not Me._updatingData Then
                If e.ColumnIndex = Me.colRestore.Index Then

                    Dim rowIndex As Integer = e.RowIndex

                    ' check if  modification at headerrow and filter right
                    If rowIndex = -1 Then Exit Sub

                    ' get cell values
                    Dim row As DataGridViewRow = Me.dgvBackupSets.Rows(rowIndex)
                    Dim isChecked As Boolean = CType(row.Cells(Me.colRestore.Name).Value, Boolean)

                    If isChecked Then
                        row.Cells(Me.colRestore.Name).Value = False
                    Else
                        row.Cells(Me.colRestore.Name).Value = True
                    End If

                End If
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' A checked row at index r checks rows 0 to r, and an unchecked one clears rows r+1 to the
    ''' end. With 4 rows, unchecking row 1 clears rows 2 and 3, and checking row 2 checks rows 0, 1
    ''' and 2. The checked rows therefore always form one run that starts at the first row.
    ''' </summary>
    Private Sub dgvBackupSets_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBackupSets.CellValueChanged
        Try
            If Not Me._updatingData Then
                If e.ColumnIndex = Me.colRestore.Index Then

                    Dim rowIndex As Integer = e.RowIndex

                    ' check if  modification at headerrow and filter right
                    If rowIndex = -1 Then Exit Sub

                    ' get cell values
                    Dim row As DataGridViewRow = Me.dgvBackupSets.Rows(rowIndex)
                    Dim isChecked As Boolean = CType(row.Cells(Me.colRestore.Name).Value, Boolean)

                    If isChecked Then
                        Me.CheckBackupSets(0, rowIndex, True)
                    Else
                        Me.CheckBackupSets(rowIndex + 1, Me.dgvBackupSets.Rows.Count, False)
                    End If
                End If
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
        End Try
    End Sub
#End Region

#Region "Close Method Region"
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
#End Region


#Region "Load Method Region"

    ''' <summary>
    ''' Errors from the file dialog or from reading backup sets go to HandleError instead of the
    ''' trace-only handling used elsewhere.
    ''' </summary>
    Private Sub cmdLoadBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadBackup.Click
        Try
            Me.LoadBackup()
        Catch ex As Exception
            Me.HandleError(ex)
        End Try
    End Sub

#End Region


#Region "ComboBox Databases Control Region"

    ''' <summary>
    ''' Each new choice of full backup rebuilds the grid from that set onward.
    ''' </summary>
    Private Sub cboDataBackupSets_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDataBackupSets.SelectedIndexChanged
        Me.FillBackupSets()
    End Sub

#End Region

#Region "Clear Backup Method Region"

    ''' <summary>
    ''' A bound grid cannot clear its rows, so its DataSource is detached first.
    ''' </summary>
    Private Sub ClearBackup()
        Me.dgvBackupSets.DataSource = Nothing
        Me.dgvBackupSets.Rows.Clear()
    End Sub

#End Region

#Region "Load Backup Method Region"


    ''' <summary>
    ''' If the dialog is cancelled, the current list, grid and path stay unchanged. On OK, the grid
    ''' and the list are cleared before the server is asked. If GetBackupSets then throws, the form
    ''' is left with the new path shown and no backup sets.
    ''' </summary>
    Private Sub LoadBackup()
        Dim result As DialogResult
        Dim backupFilePath As String

        ' initialize the OpenFileDialog
        openFileDialog.InitialDirectory = DatabaseTool.GetDefaultBackupPath()
        openFileDialog.FileName = ""
        openFileDialog.Filter = "Backup files (*.bak)|*.bak|All files (*.*)|*.*"
        openFileDialog.CheckPathExists = True
        openFileDialog.CheckFileExists = True

        ' show the dialogbox
        result = openFileDialog.ShowDialog(Me)

        ' refreshing the Window
        Me.Refresh()

        ' check if result is OK
        If (result = DialogResult.OK) Then
            ' clear backup grid view
            Me.ClearBackup()

            ' clear backupset list
            Me._backupSetList.Clear()

            ' get filepath
            backupFilePath = openFileDialog.FileName

            ' set backup device path
            Me.txtBackupDevice.Text = backupFilePath

            ' set last backup path
            Me._lastBackupPath = backupFilePath

            ' specify a server
            Dim server As New Microsoft.SqlServer.Management.Smo.Server()
            ' Both the instance name and the full connection string come from the same login info,
            ' so the backup is read on the server the user is logged in to.
            server.ConnectionContext.ServerInstance = Me._bOpusDatabaseTool.LoginInfo.ServerInstanceName
            server.ConnectionContext.ConnectionString = Me._bOpusDatabaseTool.LoginInfo.ConnectionString

            ' retrieving backup sets
            Me._backupSetList = SmoFunctions.GetBackupSets(server, backupFilePath)

            ' fill Backup Data sets 
            Me.FillDataBackupSets()
        End If
    End Sub


#End Region

#Region "Class declaration"

    Private _backupSetList As List(Of SmoFunctions.BackupSet) = Nothing

    ''' <summary>
    ''' Holds the file chosen in the last successful LoadBackup; it stays empty until one succeeds.
    ''' </summary>
    Private _lastBackupPath As String = ""
#End Region

#Region "Check and Uncheck All Control Region"

    Private Sub cmdCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckAll.Click
        Me.CheckAllBackupSets()
    End Sub

    Private Sub cmdUncheckAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUncheckAll.Click
        Me.UncheckAllBackupSets()
    End Sub

#End Region


#Region "Check and Uncheck All Method Region"

    Private Sub CheckAllBackupSets()
        Me.CheckBackupSets(0, Me.dgvBackupSets.Rows.Count, True)
    End Sub

    Private Sub UncheckAllBackupSets()
        Me.CheckBackupSets(0, Me.dgvBackupSets.Rows.Count, False)
    End Sub

    ''' <summary>
    ''' Sets rows from 'from' (inclusive) to 'upto' (exclusive) to the given state. For example,
    ''' from 2 and upto 4 changes rows 2 and 3, while from = upto changes nothing. When
    ''' _updatingData is already set, the call does nothing. The earlier flag value is restored in
    ''' Finally even after an exception.
    ''' </summary>
    Private Sub CheckBackupSets(ByVal from As Integer, ByVal upto As Integer, ByVal [checked] As Boolean)
        Dim updatingDataBu As Boolean = Me._updatingData

        Try
            ' set flag unless
            If Not Me._updatingData Then
                Me._updatingData = True

                ' checking range
                If upto <= Me.dgvBackupSets.Rows.Count Then
                    For index As Integer = from To upto - 1
                        Dim row As DataGridViewRow = Me.dgvBackupSets.Rows(index)
                        row.Cells(Me.colRestore.Name).Value = [checked]
                    Next index
                End If

                ' Called while the flag is still set, so the Check All and Uncheck All buttons
                ' reflect the new states.
                Me.SetControls()
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            Me._updatingData = updatingDataBu
        End Try
    End Sub

    ''' <summary>
    ''' Builds the full checked list on each call; SetControls calls it twice.
    ''' </summary>
    Private Function CheckedItemsCount(ByVal dataGridView As DataGridView) As Integer
        Return Me.CheckedItems(dataGridView).Count
    End Function

    ''' <summary>
    ''' Each checked row is matched by its Position value to the BackupSet with the same FileNumber
    ''' in _backupSetList. The result follows grid row order, which is the order the sets are handed
    ''' to the restore. Every set sharing that FileNumber is added.
    ''' </summary>
    Private Function CheckedItems(ByVal dataGridView As DataGridView) As List(Of SmoFunctions.BackupSet)
        Dim checkedBackupSets As New List(Of SmoFunctions.BackupSet)

        For Each row As DataGridViewRow In dataGridView.Rows
            Dim isChecked As Boolean = CType(row.Cells(Me.colRestore.Name).Value, Boolean)
            Dim position As Integer = CType(row.Cells(Me.colPosition.Name).Value, Integer)

            If isChecked Then
                For Each backupSet As SmoFunctions.BackupSet In Me._backupSetList
                    If backupSet.FileNumber = position Then
                        checkedBackupSets.Add(backupSet)
                    End If
                Next
            End If
        Next

        Return checkedBackupSets
    End Function
#End Region

#Region "CheckBoxOptionButtons Control Region"

    ''' <summary>
    ''' Switching options raises this handler and the next one, since one button unchecks the other.
    ''' </summary>
    Private Sub optRestoreExistingDatabase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRestoreExistingDatabase.CheckedChanged
        Me.SetControls()
    End Sub

    Private Sub optRestoreNewDatabase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRestoreNewDatabase.CheckedChanged
        Me.SetControls()
    End Sub

#End Region

#Region "TextBox New Database Control Region"

    ''' <summary>
    ''' The restore button depends on the name box being non-empty, so every edit checks the enabled
    ''' state again.
    ''' </summary>
    Private Sub txtDestinationDatabaseName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestinationDatabaseName.TextChanged
        Me.SetControls()
    End Sub

#End Region

#Region "Restore Control Region"
    Private Sub cmdRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRestore.Click
        Try
            Me.Restore()
        Catch ex As Exception
            Me.HandleError(ex)
        End Try
    End Sub

#End Region

#Region "Restore Method Region"

    ''' <summary>
    ''' Checks the chosen target, then calls RestoreDatabase. Passing a Database object with an
    ''' empty name means an existing target, while passing Nothing with a name means a new one.
    ''' Success shows a message and reloads the database list. Any exception is shown with the
    ''' target name, which is still empty if the failure came before a name was known.
    ''' </summary>
    Private Sub Restore()
        Dim restoredDatabaseName As String = ""

        Try
            Dim okToRestore As Boolean = False

            ' check if it is restore to an existing database
            If Me.optRestoreExistingDatabase.Checked Then
                Dim database As Smo.Database = Nothing

                ' restore to an existing database

                ' check Database Combobox
                If Me.cboDestinationDatabases.SelectedIndex = -1 Then
                    UserMessage.ShowInformation(Me, My.Resources.resNoSelectedDatabase)
                    Me.Refresh()
                    Exit Sub
                End If

                ' The destination combo box holds SMO Database objects, so the selected item can
                ' be used directly as the restore target.
                database = CType(Me.cboDestinationDatabases.SelectedItem, Smo.Database)

                restoredDatabaseName = database.Name

                ' check if database != database of ophthalmologic system
                If restoredDatabaseName <> Me._bOpusDatabaseTool.LoginInfo.DatabaseName Then
                    ' restore to an existing database
                    okToRestore = Me.RestoreDatabase(database, "")

                Else
                    Dim so As String
                    so = String.Format(My.Resources.resUntouchableDatabase, restoredDatabaseName)

                    UserMessage.ShowWarning(Me, so)
                    Me.Refresh()

                    okToRestore = False
                End If

            ElseIf Me.optRestoreNewDatabase.Checked Then
                ' restore to a new database

                ' check New Database Name
                Dim databaseName As String = Me.txtDestinationDatabaseName.Text.Trim

                ' checking database name
                If databaseName = "" Then
                    UserMessage.ShowInformation(Me, My.Resources.str275)
                    Me.Refresh()
                    Exit Sub
                End If

                restoredDatabaseName = databaseName

                ' check if database != database of ophthalmologic system
                If restoredDatabaseName <> Me._bOpusDatabaseTool.LoginInfo.DatabaseName Then
                    ' restore to a new database

                    ' get destination
                    Dim destination As String = Me.txtDestinationDatabaseFolder.Text.Trim

                    ' saving default data path
                    DatabaseTool.SaveDefaultDataPath(destination)

                    ' restore to a new database
                    okToRestore = Me.RestoreDatabase(Nothing, databaseName)
                Else
                    Dim so As String
                    so = String.Format(My.Resources.resUntouchableDatabase, restoredDatabaseName)

                    UserMessage.ShowWarning(Me, so)
                    Me.Refresh()

                    okToRestore = False
                End If

            Else
                ' option buttons should be disabled
            End If


            ' check if ok to restore
            If okToRestore Then
                ' The progress bar and percent label are reset only after a successful restore;
                ' after a failure they keep the last reported value.
                Dim so As String
                so = String.Format(My.Resources.resRestoreSucceeded, restoredDatabaseName)
                UserMessage.ShowInformation(Me, so)
                Me.pgbBackup.Value = 0
                Me.lblBackupPercent.Text = ""
                Me.Refresh()

                ' Refresh Database combobox
                DatabaseTool.FillDatabaseComboBox(Me.cboDestinationDatabases, _
                    Me._bOpusDatabaseTool.LoginInfo)
            End If

        Catch ex As Exception
            Dim so As String = String.Format(My.Resources.resRestoreFailed, restoredDatabaseName)
            so &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(so)

            UserMessage.ShowError(Me, so)
            Me.Refresh()
            Me.SetControls()
        End Try

    End Sub

    ''' <summary>
    ''' The server comes from the Database object when one is passed with an empty name; otherwise a
    ''' new connection is built from the login info. The function returns False without restoring
    ''' when no set is checked or when the user declines to overwrite. Exceptions are traced and
    ''' rethrown, and the cursor is restored in Finally.
    ''' </summary>
    Private Function RestoreDatabase(ByVal database As Smo.Database, ByVal destinationDatabaseName As String) As Boolean
        Dim restoreSucceeded As Boolean = False

        ' save current cursor
        Dim currentCursor As Cursor = Me.Cursor

        Try
            ' local variables
            Dim restoreServer As Smo.Server = Nothing

            ' selecting SMO server
            If (Not (database Is Nothing)) And destinationDatabaseName = "" Then
                restoreServer = database.Parent
            Else
                restoreServer = New Smo.Server()
                restoreServer.ConnectionContext.ServerInstance = Me._bOpusDatabaseTool.LoginInfo.ServerInstanceName
                restoreServer.ConnectionContext.ConnectionString = Me._bOpusDatabaseTool.LoginInfo.ConnectionString
            End If

            ' check number of backup set which needs to be restored
            If Me.CheckedItemsCount(Me.dgvBackupSets) <> 0 Then

                ' local variables
                Dim answer As DialogResult = Windows.Forms.DialogResult.None
                Dim backupFilePath As String = ""
                Dim filteredBackupSetList As List(Of SmoFunctions.BackupSet) = Nothing

                ' loading variables
                backupFilePath = Me._lastBackupPath
                ' backupFilePath and the checked sets must come from the same LoadBackup, because
                ' the sets are looked up by their FileNumber within that file.
                filteredBackupSetList = Me.CheckedItems(Me.dgvBackupSets)

                ' findout database name
                Dim currentDatabaseName As String = ""
                ' merge is True whenever the target already exists, either as the passed Database
                ' or as a database found by name below.
                Dim merge As Boolean = False
                Dim changeSaved As Boolean = False

                ' checking database
                If (Not database Is Nothing) Then
                    currentDatabaseName = database.Name
                    merge = True
                Else
                    If destinationDatabaseName <> "" Then
                        currentDatabaseName = destinationDatabaseName
                    Else
                        ' This is reached only when no Database object is given and the name is
                        ' empty.
                        Throw New InvalidArgumentException("Invalid Database Name.")
                    End If
                End If

                ' setting database from parent
                Dim testDB As Smo.Database = SmoFunctions.FindDatabase(Me._bOpusDatabaseTool.LoginInfo, currentDatabaseName)

                ' When a database with that name is found, the connection of the server that found
                ' it is closed and the user is asked before overwriting. Any answer other than Yes
                ' sets changeSaved, which skips the restore and leaves the result False.
                If Not testDB Is Nothing Then
                    If testDB.Parent.ConnectionContext.IsOpen Then
                        testDB.Parent.ConnectionContext.Disconnect()
                    End If

                    Dim message As String = String.Format(My.Resources.resAlreadyExistsQuestion, currentDatabaseName).Replace("\n", vbCrLf)
                    answer = UserMessage.ShowWarningQuestion(Me, message)
                    Me.Refresh()

                    If answer <> Windows.Forms.DialogResult.Yes Then
                        changeSaved = True
                    End If

                    ' Whatever was passed in, the found database becomes the target, so a
                    ' new-database name that already exists is restored as an existing database.
                    database = testDB
                    merge = True
                Else
                    merge = False
                End If


                If Not changeSaved Then
                    ' set cursor to wait
                    Me.Cursor = Cursors.WaitCursor

                    ' The folder box is read in both cases. In the existing-database case the box
                    ' is disabled but still holds its last value.
                    Dim ldfPath As String
                    ldfPath = Me.txtDestinationDatabaseFolder.Text.Trim

                    ' create event listeners
                    Dim percentCompleteEventHandler As New Smo.PercentCompleteEventHandler(AddressOf Restore_PercentComplete)
                    Dim serverMessageEventHandler As New Common.ServerMessageEventHandler(AddressOf Restore_Information)

                    Dim restoredDatabase As Smo.Database = OPUS.DataAccess.SmoFunctions.RestoreDatabase( _
                        restoreServer, database, backupFilePath, _
                        currentDatabaseName, ldfPath, merge, filteredBackupSetList, _
                        percentCompleteEventHandler, serverMessageEventHandler)

                    ' check if restore is succeeded
                    If Not restoredDatabase Is Nothing Then
                        ' refresh database combobox
                        restoreSucceeded = True
                        ' Success is judged only by SmoFunctions returning a non-Nothing database.
                        Me.FillDatabases()
                    Else
                        restoreSucceeded = False
                    End If
                End If
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        Finally
            ' restore current cursor
            Me.Cursor = currentCursor
        End Try

        Return restoreSucceeded
    End Function

#End Region

#Region "Restore PercentComplete, Information Control Region"

    ''' <summary>
    ''' Refresh repaints the bar and the label at once, so each new percentage appears while the
    ''' restore call has not yet returned.
    ''' </summary>
    Private Sub Restore_PercentComplete(ByVal sender As Object, ByVal e As Smo.PercentCompleteEventArgs)
        Dim percent As Integer = e.Percent
        Me.pgbBackup.Value = percent
        Me.pgbBackup.Refresh()
        Me.lblBackupPercent.Text = String.Format("{0} %", percent)
        Me.lblBackupPercent.Refresh()
    End Sub

    Private Sub Restore_Information(ByVal sender As Object, ByVal e As Common.ServerMessageEventArgs)
        Dim sqlError As Microsoft.Data.SqlClient.SqlError = e.Error
        ' Each traced or shown line has the form "Information: message (number)", built from the
        ' server message text and its error number.
        Dim log As String = String.Format("Information: {0} ({1})", sqlError.Message, sqlError.Number)

        ' Messages 944, 951 and 4035 are ignored. Every other number is traced, and shown as an
        ' error box when its severity is above the informational range.
        Select Case sqlError.Number
            ' For the numbers with their own Case (913, 927, 3013, 3101, 3135 and 4306), the
            ' message is traced and always shown as an error box, whatever its Class.
            Case 913
                Trace.WriteLine(log)
                MessageBox.Show(Me, log, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 927
                Trace.WriteLine(log)
                MessageBox.Show(Me, log, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 944
            Case 951
            Case 3013
                Trace.WriteLine(log)
                MessageBox.Show(Me, log, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 3101
                Trace.WriteLine(log)
                MessageBox.Show(Me, log, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 3135
                Trace.WriteLine(log)
                MessageBox.Show(Me, log, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 4035
            Case 4306
                Trace.WriteLine(log)
                MessageBox.Show(Me, log, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case Else
                Trace.WriteLine(log)
                ' For example, a message of Class 10 is only traced, while one of Class 16 is also
                ' shown.
                If sqlError.Class > 10 Then
                    MessageBox.Show(Me, log, Application.ProductName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select
    End Sub

#End Region

#Region "Set Controls Region"

    ''' <summary>
    ''' Restore needs at least one checked set and a complete target. That means the existing option
    ''' with a database selected, or the new option with both a name and a folder. For example, with
    ''' 3 rows all checked, Check All is disabled and Uncheck All is enabled. When neither option is
    ''' checked, the target controls keep their current state.
    ''' </summary>
    Private Sub SetControls()
        Try
            ' init variable
            Dim existingDB As Boolean = Me.optRestoreExistingDatabase.Checked And Me.cboDestinationDatabases.SelectedIndex <> -1
            Dim newDB As Boolean = Me.optRestoreNewDatabase.Checked And Me.txtDestinationDatabaseName.Text.Trim() <> "" And Me.txtDestinationDatabaseFolder.Text.Trim() <> ""

            Dim backupSetsExists As Boolean = (Me.dgvBackupSets.Rows.Count <> 0)
            Dim backupSetsChecked As Boolean = (Me.CheckedItemsCount(Me.dgvBackupSets) <> 0)
            ' This is true when at least one row is unchecked, which is the only case where Check
            ' All has something to change.
            Dim backupSetsCheckable As Boolean = (Me.CheckedItemsCount(Me.dgvBackupSets) <> Me.dgvBackupSets.Rows.Count)

            ' enable or disable restore button
            Me.cmdRestore.Enabled = backupSetsChecked And (existingDB Or newDB)

            ' enable or disable load backup button
            Me.cmdLoadBackup.Enabled = True

            ' enable or disable datagridview bckupsets and combobox
            Me.dgvBackupSets.Enabled = backupSetsExists
            Me.cboDataBackupSets.Enabled = backupSetsExists

            ' enable or disable check all and uncheck all button
            Me.cmdCheckAll.Enabled = backupSetsExists And backupSetsCheckable
            Me.cmdUncheckAll.Enabled = backupSetsExists And backupSetsChecked


            If Me.optRestoreExistingDatabase.Checked Then
                ' enable/disable controls
                Me.cboDestinationDatabases.Enabled = True

                Me.lblDestinationDatabaseName.Enabled = False
                Me.txtDestinationDatabaseName.Enabled = False
                Me.lblDestinationDatabaseFolder.Enabled = False
                Me.txtDestinationDatabaseFolder.Enabled = False
                Me.cmdBrowse.Enabled = False

            ElseIf Me.optRestoreNewDatabase.Checked Then
                ' enable/disable controls
                Me.cboDestinationDatabases.Enabled = False

                Me.lblDestinationDatabaseName.Enabled = True
                Me.txtDestinationDatabaseName.Enabled = True
                Me.lblDestinationDatabaseFolder.Enabled = True
                Me.txtDestinationDatabaseFolder.Enabled = True
                Me.cmdBrowse.Enabled = True
            Else
                ' do nothing
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

#End Region

#Region "Translate Region"

    ''' <summary>
    ''' Called from the constructor after InitializeComponent. Every caption and header comes from
    ''' the resources, and a colon is appended to the field labels.
    ''' </summary>
    Public Overrides Sub Translate()
        Try
            Me.Text = My.Resources.resRestoreDatabase
            Me.cmdRestore.Text = My.Resources.cmdRestore_Text
            Me.cmdClose.Text = My.Resources.cmdClose_Text

            Me.grpRestoreDestination.Text = My.Resources.lblRestoreDestination_Text
            Me.optRestoreExistingDatabase.Text = My.Resources.optRestoreExistingDatabase_Text
            Me.lblDestinationDatabase.Text = My.Resources.lblDatabase_Text & ":"
            Me.optRestoreNewDatabase.Text = My.Resources.optRestoreNewDatabase_Text
            Me.lblDestinationDatabaseName.Text = My.Resources.lblDestinationDatabaseName_Text & ":"
            Me.lblDestinationDatabaseFolder.Text = My.Resources.resDatabaseFolder & ":"
            ' The browse and load-backup buttons get their resource text as tooltips rather than
            ' as captions.
            Me.toolTip.SetToolTip(Me.cmdBrowse, My.Resources.cmdBrowse_Text)

            Me.grpRestoreSource.Text = My.Resources.lblRestoreSource_Text
            Me.lblBackupDevice.Text = My.Resources.lblBackupDevice_Text & ":"
            Me.toolTip.SetToolTip(Me.cmdLoadBackup, My.Resources.cmdLoadBackup_Text)
            Me.lblBackupSets.Text = My.Resources.lblBackupSets_Text & ":"
            Me.lblDataBackupSets.Text = My.Resources.lblDataBackupSets_Text & ":"
            Me.cmdCheckAll.Text = My.Resources.cmdCheckAll_Text
            Me.cmdUncheckAll.Text = My.Resources.cmdUncheckAll_Text

            ' translating gridview
            Me.colRestore.HeaderText = My.Resources.resRestore
            ' The header texts are set on the designer columns by reference. The DataTable built
            ' in FillBackupSets uses the column names, so translating the headers does not affect
            ' the binding.
            Me.colPosition.HeaderText = My.Resources.resPosition
            Me.colType.HeaderText = My.Resources.resType
            Me.colDate.HeaderText = My.Resources.resDate
            Me.colSize.HeaderText = My.Resources.resSizeKb
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub
#End Region
End Class
