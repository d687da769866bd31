' A Windows form that lists the databases reachable with the given login, lets the user pick one
' and drops it after confirmation, then removes that database's backup schedule. Loading fills the
' list and sets whether the delete button is enabled, and each selection change sets it again.
' Deleting checks the selection, refuses the database named in the login info, asks the user,
' calls the SMO helper and then repopulates the list in its Finally block, so a dropped entry
' disappears whatever happened. The business object built in the constructor holds the login info
' that both listing and deleting use.
Option Strict On
Option Explicit On 

Imports OPUS.DataAccess
Imports OPUS.Data
Imports OPUS.UI.General
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports OPUS.General

Public Class frmDelete
    Inherits OPUS.UI.General.frmBase

#Region " Data Members"

    ''' <summary>
    ''' Created in the public constructor. It supplies the LoginInfo for listing databases and for
    ''' the protected-name check, and it removes backup schedules.
    ''' </summary>
    Private _bOpusDatabaseTool As BOpusDatabaseTool = Nothing

#End Region

#Region " Constructors and Finalizers"

    ''' <summary>
    ''' Default constructor is private to prevent instantiation.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        ' Throwing here leaves the login-info constructor as the only usable one, so
        ' _bOpusDatabaseTool is set whenever Load runs.
        Throw New NotSupportedException()
    End Sub

    Public Sub New(ByVal loginInfo As LoginInfo)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Translate all literals
        Me.Translate()

        ' Must be assigned before Load fires, because FillList and Delete read its LoginInfo.
        _bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)
    End Sub

#End Region


    Private Sub frmDelete_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Failures here are only traced, so the form still opens. FillList already reports its own
        ' errors to the user.
        Try
            'Populate list
            FillList()

            'Set controls
            SetControls()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub FillList()
        Dim savedCursor As Cursor = Cursor

        Cursor = Cursors.WaitCursor
        Try
            DatabaseTool.FillDatabaseListBox(lstDatabases, _bOpusDatabaseTool.LoginInfo)
        Catch ex As Exception
            ' Restored before the message box so the user does not see a wait cursor while
            ' reading. Finally then restores it again, which has no further effect.
            Cursor = savedCursor
            Dim message As String = My.Resources.resGetDatabasesFailed
            message &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowInformation(Me, message)
            Me.Refresh()
        Finally
            Cursor = savedCursor
        End Try
    End Sub

    Private Sub lstDatabases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDatabases.SelectedIndexChanged
        SetControls()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Delete()
    End Sub

    Private Sub Delete()
        Dim databaseName As String = ""

        ' Taken from the list text so that error messages carry a name even if the selected item
        ' cannot be read. It is replaced by the Database object's Name once that is available.
        databaseName = lstDatabases.Text.Trim
        Try

            If (lstDatabases.SelectedIndex <> -1) Then
                ' The list items must be SMO Database objects; any other type makes CType throw,
                ' and the general Catch below reports the failure.
                Dim selectedDatabase As Database = CType(lstDatabases.SelectedItem, Database)
                If (selectedDatabase IsNot Nothing) Then
                    databaseName = selectedDatabase.Name

                    ' The database named in the login info can never be dropped from here. Under
                    ' the default Option Compare Binary this is a case-sensitive comparison, so
                    ' "Sales" and "sales" count as different names.
                    If (databaseName <> _bOpusDatabaseTool.LoginInfo.DatabaseName) Then
                        'Ask confirmation
                        Dim message As String
                        message = String.Format(My.Resources.str287, databaseName) & vbCrLf & My.Resources.str288
                        Dim result As DialogResult = UserMessage.ShowWarningQuestion(Me, message)
                        Me.Refresh()
                        If (result = DialogResult.Yes) Then
                            'Delete database
                            Cursor.Current = Cursors.WaitCursor
                            ' Cursor.Current shows the wait cursor only during this synchronous
                            ' drop call and is reset straight after.
                            Dim success As Boolean = SmoFunctions.DeleteDatabase(selectedDatabase)
                            Cursor.Current = Cursors.Default
                            If (success) Then
                                message = String.Format(My.Resources.resDeleteDatabaseSucceeded, databaseName)

                                'Inform user
                                UserMessage.ShowInformation(Me, message)
                                Me.Refresh()

                                'Delete backup_schedule
                                Dim deleted As Boolean = False
                                ' Runs only after the drop succeeded and uses the same database
                                ' name as the key.
                                deleted = _bOpusDatabaseTool.DeleteBackupSchedule(databaseName)
                            Else
                                message = String.Format(My.Resources.resDeleteDatabaseFailed, databaseName)

                                'Inform user
                                UserMessage.ShowError(Me, message)
                                Me.Refresh()
                            End If
                        End If
                    Else
                        'Untouchable database
                        Dim message As String
                        message = String.Format(My.Resources.resUntouchableDatabase, databaseName)

                        'Inform user
                        UserMessage.ShowWarning(Me, message)
                        Me.Refresh()
                    End If
                Else
                    Dim message As String
                    message = String.Format(My.Resources.resDeleteDatabaseFailed, databaseName)

                    'Inform user
                    UserMessage.ShowError(Me, message)
                    Me.Refresh()
                End If
            End If
        Catch ex As SqlClient.SqlException
            Dim message As String = String.Format(My.Resources.resDeleteDatabaseFailed, databaseName)
            ' SQL errors also carry the server error number, which helps with diagnosis.
            message &= String.Format("{0}Exception: {1} ({2})", vbCrLf, ex.Message, ex.Number)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Catch ex As Exception
            Dim message As String = String.Format(My.Resources.resDeleteDatabaseFailed, databaseName)
            message &= String.Format("{0}Exception: {1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Finally
            'Repopulate list
            FillList()
        End Try
    End Sub

    Private Sub SetControls()
        ' SelectedIndex is -1 when nothing is selected, so Delete stays disabled until the user
        ' picks an item.
        Dim isSelected As Boolean = (lstDatabases.SelectedIndex <> -1)

        cmdDelete.Enabled = isSelected
    End Sub

#Region "translate"

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so the controls already exist. The
    ''' delete button gets its text only as a tooltip, and any failure is just traced.
    ''' </summary>
    Public Overrides Sub Translate()
        Try
            Me.Text = My.Resources.mnuDeleteDatabase_Text
            Me.lblDatabases.Text = My.Resources.lblDatabases_Text & ":"
            Me.toolTip.SetToolTip(Me.cmdDelete, My.Resources.cmdDelete_Text)
            Me.cmdClose.Text = My.Resources.cmdClose_Text
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

#End Region

End Class
