' Lets the user pick a database from the server named by the login info and recreate one SQL user
' in it. The user is either the Opus user or the Evlevan user, fixed by the reset type passed to
' the constructor. Loading fills the database list and enables Reset only while an entry is
' selected. Reset deletes the user, creates it again with the db-owner role, and reports the
' outcome. Every attempt ends by reloading the list, and the reset type also picks the window
' caption during translation.
Imports System.Data.SqlClient
Imports OPUS.DataAccess.DBManager
Imports OPUS.UI.General.UserMessage

Public Class frmReset
    Inherits OPUS.UI.General.frmBase
    ' ------------------------------------------------------------------------- 
    ' PRIVATE DATA
    ' ------------------------------------------------------------------------- 
    Private _bOpusDatabaseTool As BOpusDatabaseTool = Nothing
    ''' <summary>
    ''' Defaults to None. With that value, Reset returns without touching the database and Translate
    ''' leaves the caption unchanged.
    ''' </summary>
    Private _resetType As EnumResetType = EnumResetType.None

    ' ------------------------------------------------------------------------- 
    ' PUBLIC ENUMERATIONS
    ' ------------------------------------------------------------------------- 
    Enum EnumResetType
        None
        OpusUser
        EvlevanUser
    End Enum

    ' ------------------------------------------------------------------------- 
    ' PUBLIC PROPERTIES
    ' ------------------------------------------------------------------------- 
    Property ResetType() As EnumResetType
        Get
            Return _resetType
        End Get
        Set(ByVal Value As EnumResetType)
            _resetType = Value
        End Set
    End Property

    ' ------------------------------------------------------------------------- 
    ' CONSTRUCTOR AND FINALIZER
    ' ------------------------------------------------------------------------- 
    Private Sub New()
        MyBase.New()
        ' Throws at run time if this private constructor is ever reached, so every form must come
        ' from the public constructor with login info and a reset type.
        Throw New NotSupportedException()
    End Sub
    Public Sub New(ByVal loginInfo As Opus.General.LoginInfo, ByVal resetType As EnumResetType)
        MyBase.New()

        ' Must be set before Translate runs below, because Translate picks the caption from it.
        _resetType = resetType
        ' FillList and Reset both read the login info back through this tool's LoginInfo property.
        _bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Translate users interface
        Me.Translate()
    End Sub

    ' ------------------------------------------------------------------------- 
    ' PRIVATE METHODS
    ' ------------------------------------------------------------------------- 

    Private Sub frmReset_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Errors here are only traced, so the form still opens with whatever the list managed to
        ' hold.
        Try
            FillList()
            SetControls()

        Catch exp As Exception
            Trace.WriteLine(String.Format("Exception: {0}", exp.Message))
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub FillList()
        ' Keeps the current cursor so both the error path and the Finally block can put it back
        ' after the wait cursor.
        Dim cursor_old As System.Windows.Forms.Cursor = Me.Cursor
        Cursor = Cursors.WaitCursor
        Try
            DatabaseTool.FillDatabaseListBox(lstDatabases, _bOpusDatabaseTool.LoginInfo)
        Catch exp As Exception
            ' Restores the cursor before showing the message so no wait cursor is visible while
            ' the user reads it. Finally then restores it again harmlessly.
            Cursor = cursor_old
            Dim Message As String = My.Resources.resGetDatabasesFailed
            ' Puts a CR LF break between the resource text and the exception message.
            Message &= String.Format("{0}{1}", vbCr & vbLf, exp.Message)
            Trace.WriteLine(Message)
            ShowInformation(Me, Message)
            Me.Refresh()
        Finally
            Cursor = cursor_old
        End Try
    End Sub
    Private Sub lstDatabases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDatabases.SelectedIndexChanged
        SetControls()
    End Sub
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        Reset()
    End Sub

    Private Sub Reset()
        Try
            Dim succeeded As Boolean = False
            Dim result As Integer = 0
            ' The list's Text is the selected entry's text, trimmed before use as the database
            ' name.
            Dim databaseName As String = lstDatabases.Text.Trim()

            Dim _dBManagerDB As OPUS.DataAccess.DBManager = Nothing

            ' The manager is created before the empty-list check. Both early Return statements
            ' below still run the Finally block, so the list is reloaded even when nothing is
            ' reset.
            _dBManagerDB = New OPUS.DataAccess.DBManager(_bOpusDatabaseTool.LoginInfo)

            If lstDatabases.Items.Count = 0 Then
                Return
            End If
            Select Case _resetType
                Case EnumResetType.None
                    Return
                Case EnumResetType.OpusUser

                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    ' The delete result decides whether the create step runs.
                    result = _dBManagerDB.DeleteSQLUser("Opus", databaseName)
                    ' A result of 0 or 15008 lets the create step run. Any other value skips
                    ' creation and shows the failure message, without an exception.
                    succeeded = (result = 0) Or (result = 15008)
                    ' The wait cursor covers only the delete call. The create call below runs
                    ' under the default cursor.
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    If succeeded Then
                        ' Recreates the user in the same database with the DBOwner role. For
                        ' example, if delete returns 15008 and create returns 0, the success
                        ' message appears.
                        result = _dBManagerDB.CreateSQLUser("Opus", "<OPUS_USER_PASSWORD>", databaseName, SQLDatabaseRole.DBOwner)
                        ' Only a zero from create counts as overall success.
                        succeeded = (result = 0)
                    End If
                    If succeeded Then
                        ShowInformation(Me, My.Resources.resResetOpusUserSucceeded)
                        Me.Refresh()
                    Else
                        ShowError(Me, My.Resources.resResetOpusUserFailed)
                        Me.Refresh()
                    End If


                Case EnumResetType.EvlevanUser


                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    ' Same delete-then-create sequence as the Opus case, using the Evlevan user
                    ' name and its own messages.
                    result = _dBManagerDB.DeleteSQLUser("EvlevanUser", databaseName)
                    succeeded = (result = 0) Or (result = 15008)
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    If succeeded Then
                        result = _dBManagerDB.CreateSQLUser("EvlevanUser", "<EVLEVAN_USER_PASSWORD>", databaseName, SQLDatabaseRole.DBOwner)
                        succeeded = (result = 0)
                    End If
                    If succeeded Then
                        ShowInformation(Me, My.Resources.resResetEvlevanUserSucceeded)
                        Me.Refresh()
                    Else
                        ShowError(Me, My.Resources.resResetEvlevanUserFailed)
                        Me.Refresh()
                    End If

            End Select

        Catch exp As System.Data.SqlClient.SqlException
            ' SQL errors are shown with their number. Any other exception is shown with its
            ' message only.
            Dim Message As String = "Reset failed." & vbCrLf
            ' Catch clauses are tested in order, so this SqlException clause must come before the
            ' general one to report the SQL error number.
            Message &= String.Format("Exception: {0} ({1})", exp.Message(), exp.Number)
            Trace.WriteLine(Message)
            ShowError(Me, Message)
            Me.Refresh()

        Catch exp As Exception
            Dim Message As String = "Reset failed." & vbCrLf
            Message &= String.Format("Exception: {0}", exp.Message)
            Trace.WriteLine(Message)
            ShowError(Me, Message)
            Me.Refresh()
        Finally
            ' Runs on every path, including the early returns and both error handlers, so the
            ' database list is read again from the server after each attempt.
            FillList()
        End Try
    End Sub
    Private Sub SetControls()
        ' SelectedIndex is -1 when nothing is chosen, which keeps Reset disabled. An empty list
        ' after a failed load therefore leaves the button off.
        Dim enabled As Boolean = Not (lstDatabases.SelectedIndex = -1)
        cmdReset.Enabled = enabled
    End Sub

    ' ------------------------------------------------------------------------- 
    ' PUBLIC METHODS
    ' ------------------------------------------------------------------------- 

    Public Overrides Sub Translate()
        Try
            Select Case _resetType
                ' The empty None case keeps the caption set by the designer.
                Case EnumResetType.None

                Case EnumResetType.OpusUser
                    Me.Text = My.Resources.resResetOpusUser

                Case EnumResetType.EvlevanUser
                    Me.Text = My.Resources.resResetEvlevanUser
            End Select
            ' A colon is appended to the translated label text.
            Me.lblDatabases.Text = My.Resources.lblDatabases_Text & ":"
            Me.cmdReset.Text = My.Resources.cmdReset_Text
            Me.cmdClose.Text = My.Resources.cmdClose_Text

        Catch exp As Exception
            ' Translation errors are only traced, so any text not yet assigned keeps its designer
            ' value.
            Trace.WriteLine(String.Format("Exception: {0}", exp.Message))
        End Try
    End Sub


End Class
