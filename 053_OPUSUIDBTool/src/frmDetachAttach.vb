' Lists the databases on the server behind the current login and lets the user detach a selected
' one or attach one from a data file and log file pair. The public constructor wraps the login
' info in a BOpusDatabaseTool kept for the form's lifetime, and the other methods read the login
' through it. The list is filled on load and refilled after each confirmed detach and after each
' attach call returns, while SetControls runs after every operation so Detach is enabled only
' while an entry is selected. The database named in the login info is refused in both directions,
' and errors end as trace lines or user messages instead of leaving the form.
Imports OPUS.Data
Imports OPUS.General
Imports OPUS.DataAccess
Imports System.IO

Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common


Public Class frmDetachAttach
    Inherits General.frmBase

    ''' <summary>
    ''' Throws on purpose so the form can only be built through the LoginInfo overload, which
    ''' guarantees _bOpusDatabaseTool is set before Load runs FillList.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        Throw New NotSupportedException()
    End Sub

    Public Sub New(ByVal loginInfo As LoginInfo)
        MyBase.New()

        InitializeComponent()

        ' Runs after InitializeComponent so the resource captions overwrite the designer texts.
        Translate()

        _bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)

    End Sub

    ''' <summary>
    ''' Supplies the login info for listing, name checks and lookups, and performs the attach and
    ''' the backup-schedule deletion; it is assigned only in the public constructor.
    ''' </summary>
    Private _bOpusDatabaseTool As BOpusDatabaseTool = Nothing

#Region "Form Events"


    ''' <summary>
    ''' FillList catches its own errors, so this handler's catch mainly covers SetControls; a
    ''' failure is only traced and the form still opens.
    ''' </summary>
    Private Sub frmDetachAttach_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            FillList()
            SetControls()
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

#End Region

#Region "Database Functions"

    Private Sub FillList()

        ' The caller's cursor is saved so the Finally block can restore it even when filling the
        ' list throws.
        Dim ccOriginal As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        Try
            DatabaseTool.FillDatabaseListBox(lstDatabases, _bOpusDatabaseTool.LoginInfo)
        Catch exc As Exception
            ' Restored before the message box so the dialog is not shown under the wait cursor;
            ' Finally sets it again harmlessly.
            Me.Cursor = ccOriginal

            Dim msg As String = My.Resources.Resources.resGetDatabasesFailed
            ' Chr(13) + Chr(10) is CR LF, so the exception text appears on its own line under the
            ' resource message.
            msg &= String.Format("{0}{1}", Chr(13) + Chr(10), exc.Message)
            Trace.WriteLine(msg)
            General.UserMessage.ShowInformation(Me, msg)
        Finally
            Me.Cursor = ccOriginal
        End Try

    End Sub

    Private Sub lstDatabases_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDatabases.SelectedIndexChanged
        SetControls()
    End Sub

    Private Sub SetControls()
        ' A SelectedIndex of -1 means nothing is selected, which also covers an empty list after a
        ' failed fill.
        cmdDetach.Enabled = Not lstDatabases.SelectedIndex = -1
    End Sub
    Private Sub cmdDetach_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetach.Click
        Detach()
    End Sub

    Private Sub Detach()
        ' Starts empty so the catch block can still format its failure message when the exception
        ' occurs before the name is read.
        Dim dbName As String = ""
        Try
            If lstDatabases.SelectedIndex <> -1 Then

                ' The list items are expected to be SMO Database objects; any other item type
                ' makes CType throw, which lands in the catch below.
                Dim db As Database = _
                    CType(lstDatabases.SelectedItem, Database)
                If Not db Is Nothing Then

                    dbName = db.Name
                    ' The database the tool itself is logged into may not be detached; that case
                    ' goes to the untouchable warning instead.
                    If dbName <> _bOpusDatabaseTool.LoginInfo.DatabaseName Then

                        Dim msg As String = _
                            String.Format(My.Resources.Resources.resDetachQuestion, dbName)

                        Dim res As DialogResult = _
                            General.UserMessage.ShowWarningQuestion(Me, msg)

                        ' Repaints the area under the closed question dialog before the possibly
                        ' long detach starts.
                        Refresh()

                        If res = DialogResult.Yes Then

                            Cursor.Current = Cursors.WaitCursor
                            Dim bRes As Boolean = False
                            bRes = SmoFunctions.DetachDatabase(db)
                            Cursor.Current = Cursors.Default
                            If bRes Then
                                msg = String.Format(My.Resources.Resources.resDetachDatabaseSucceeded, dbName)
                                General.UserMessage.ShowInformation(Me, msg)

                                ' Deleting the backup schedule is best effort: a failure is only
                                ' traced, so a detach that already succeeded is never reported as
                                ' failed.
                                Try
                                    Dim bDeleteSchedule As Boolean = False
                                    bDeleteSchedule = _bOpusDatabaseTool.DeleteBackupSchedule(dbName)
                                Catch exc As Exception
                                    Trace.WriteLine(String.Format("Exception: {0}", exc.Message))
                                End Try


                            Else
                                msg = String.Format(My.Resources.Resources.resDetachDatabaseFailed, dbName)
                                General.UserMessage.ShowInformation(Me, msg)
                            End If

                            ' Reloaded whether the detach succeeded or failed, so the list
                            ' reflects the server's current state.
                            FillList()

                        End If

                    Else
                        Dim msg As String = _
                            String.Format(My.Resources.Resources.resUntouchableDatabase, dbName)
                        General.UserMessage.ShowWarning(Me, msg)
                        Refresh()
                    End If

                Else
                    Dim msg As String = _
                        String.Format(My.Resources.Resources.resDetachDatabaseFailed, dbName)
                    General.UserMessage.ShowError(Me, msg)
                    Refresh()

                End If

            End If

        Catch exc As Exception
            Cursor.Current = Cursors.Default

            Dim msg As String = String.Format(My.Resources.Resources.resDetachDatabaseFailed, dbName)
            msg &= String.Format("{0}{1}", Chr(13) + Chr(10), exc.Message)
            Trace.WriteLine(msg)
            General.UserMessage.ShowInformation(Me, msg)
        Finally
            ' Re-evaluated because FillList may have cleared the selection, which must disable
            ' Detach again.
            SetControls()
        End Try

    End Sub


    Private Sub cmdAttach_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAttach.Click
        Attach()
    End Sub

    Private Sub Attach()

        Try

            Dim mdfFilePath As String = ""
            Dim ldfFilePath As String = ""
            Dim RetVal As DialogResult = DialogResult.None

            ' Attach asks for two files in turn, first the .mdf data file and then its .ldf log
            ' file, reusing the same dialog.
            openFileDialog.InitialDirectory = DatabaseTool.GetDefaultDataPath()
            openFileDialog.FileName = ""
            openFileDialog.Filter = "Data files (*.mdf)|*.mdf"
            openFileDialog.CheckPathExists = True
            openFileDialog.CheckFileExists = True
            RetVal = openFileDialog.ShowDialog(Me)
            Refresh()

            If RetVal = DialogResult.OK Then
                mdfFilePath = openFileDialog.FileName
                ' Contains is case-sensitive, so only an all-uppercase extension is rewritten, for
                ' example C:\Data\SALES.MDF becomes C:\Data\SALES.mdf, while a mixed case such as
                ' .Mdf stays unchanged.
                If mdfFilePath.Contains(".MDF") Then
                    mdfFilePath = mdfFilePath.Replace(".MDF", ".mdf")
                End If

                ' The log dialog opens in the data file's folder with a matching name, so
                ' SALES.mdf suggests SALES.ldf there.
                Dim folder As String = Path.GetDirectoryName(mdfFilePath)
                Dim fileName As String = Path.GetFileNameWithoutExtension(mdfFilePath)
                openFileDialog.InitialDirectory = folder
                openFileDialog.FileName = String.Format("{0}.ldf", fileName)
                openFileDialog.Filter = "Log files (*.ldf)|*.ldf"
                openFileDialog.CheckPathExists = True
                openFileDialog.CheckFileExists = True
                RetVal = openFileDialog.ShowDialog(Me)
                Refresh()

                If RetVal = DialogResult.OK Then
                    ldfFilePath = openFileDialog.FileName
                    If ldfFilePath.Contains(".LDF") Then
                        ldfFilePath = ldfFilePath.Replace(".LDF", ".ldf")
                    End If


                    Dim dbNameSuggest As String = ""
                    ' The suggested database name is the data file's base name, for example SALES
                    ' for SALES.mdf.
                    dbNameSuggest = Path.GetFileNameWithoutExtension(mdfFilePath)

                    Dim title As String = _
                        String.Format("{0} {1}", _
                            Application.ProductName, _
                            Application.ProductVersion)

                    Dim dbName As String = ""

                    ' InputBox returns an empty string both on Cancel and on an empty entry, so
                    ' either ends the attach without a message.
                    dbName = _
                        InputBox(My.Resources.Resources.str267, _
                            title, dbNameSuggest, -1, -1)

                    If dbName <> "" Then

                        Dim bValidName As Boolean = _
                            SmoFunctions.IsValidDatabaseName(dbName)
                        If bValidName Then

                            If dbName <> _bOpusDatabaseTool.LoginInfo.DatabaseName Then

                                Dim bExists As Boolean = False

                                ' An existing database with the requested name blocks the attach;
                                ' the server connection behind the found object is closed if open
                                ' before the user is warned.
                                Dim db As Database = _
                                    SmoFunctions.FindDatabase(_bOpusDatabaseTool.LoginInfo, dbName)
                                If Not db Is Nothing Then
                                    If db.Parent.ConnectionContext.IsOpen Then
                                        db.Parent.ConnectionContext.Disconnect()
                                    End If

                                    Dim msg As String = String.Format(My.Resources.Resources.resAlreadyExistsWarning, dbName)
                                    MessageBox.Show(Me, msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    bExists = True
                                End If


                                If Not bExists Then

                                    Cursor.Current = Cursors.WaitCursor
                                    Dim bRes As Boolean = False
                                    ' Runs under the wait cursor; on an exception the cursor is
                                    ' not reset here, and the catch hands the error to
                                    ' HandleError.
                                    bRes = _bOpusDatabaseTool.AttachDB(dbName, mdfFilePath, ldfFilePath)
                                    Cursor.Current = Cursors.Default
                                    If bRes Then
                                        Dim msg As String = String.Format(My.Resources.Resources.resAttachDatabaseSucceeded, dbName)
                                        General.UserMessage.ShowInformation(Me, msg)
                                    Else
                                        Dim msg As String = String.Format(My.Resources.Resources.resAttachDatabaseFailed, dbName)
                                        General.UserMessage.ShowError(Me, msg)
                                    End If

                                    ' Reloaded after both outcomes so a newly attached database
                                    ' shows up in the list.
                                    FillList()

                                End If

                            Else
                                Dim msg As String = _
                                    String.Format(My.Resources.Resources.resUntouchableDatabase, dbName)
                                General.UserMessage.ShowWarning(Me, msg)
                                Refresh()
                            End If

                        Else
                            General.UserMessage.ShowError(My.Resources.Resources.resInvalidDatabaseName)
                        End If

                    End If

                End If
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            HandleError(ex)
        Finally
            SetControls()
        End Try

    End Sub

    ''' <summary>
    ''' The label gets a trailing colon and Attach gets an ellipsis because it opens further
    ''' dialogs; a missing resource only produces a trace line.
    ''' </summary>
    Public Overrides Sub Translate()

        Try

            Me.Text = My.Resources.Resources.mnuDetachAttach_Text

            lblDatabases.Text = My.Resources.Resources.lblDatabases_Text & ":"
            cmdAttach.Text = My.Resources.Resources.cmdAttach_Text & "..."
            cmdDetach.Text = My.Resources.Resources.cmdDetach_Text
            cmdClose.Text = My.Resources.Resources.cmdClose_Text

        Catch exc As Exception
            Trace.WriteLine(String.Format("Exception: {0}", exc.Message))
        End Try

    End Sub

#End Region

End Class
