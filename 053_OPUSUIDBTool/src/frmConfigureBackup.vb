' Lets the user edit a scheduled backup task (working folder, start date, weekdays, repeat
' interval and start and end time) and save it. The constructor stores the login, the task and a
' flag for defaults. On load, Initialize checks whether the server instance is on this machine,
' fills the repeat list, copies the task into the controls and can then overwrite them with
' defaults. OK writes the controls back into the task and its trigger, calls Update, saves the
' task and then the trigger, and closes with OK only when saving succeeds. Most methods trace and
' swallow exceptions, so a failure leaves the form open with whatever it has filled so far.
Imports OPUS.Data.DBTool
Imports OPUS.General
Imports OPUS.Data.DBTool.ScheduledTaskTrigger
Imports OPUS.UI.General

''' -----------------------------------------------------------------------------
''' Project	 : DBTool
''' Class	 : frmConfigureBackup
''' -----------------------------------------------------------------------------
''' <summary>
''' Displays task information.
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public Class frmConfigureBackup
    Inherits OPUS.UI.General.frmBase
    'methods-overrides-constructor-destructor
#Region "Methods (1, 1 Constructor, 0 Hidden)"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        ' Any call of this constructor fails, so every instance comes from the public
        ' constructors, which take a login and a task.
        Throw New NotSupportedException

    End Sub

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <param name="loginInfo"></param>
    ''' <param name="scheduledTask"></param>
    Public Sub New(ByVal loginInfo As OPUS.General.LoginInfo, _
        ByVal scheduledTask As OPUS.Data.DBTool.ScheduledTask)
        ' Passes False, so the controls show the task's stored values and SetDefaults is not run
        ' at load.
        Me.New(loginInfo, scheduledTask, False)

    End Sub

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <param name="loginInfo"></param>
    ''' <param name="scheduledTask"></param>
    ''' <param name="setDefaults"></param>
    Public Sub New(ByVal loginInfo As OPUS.General.LoginInfo, _
        ByVal scheduledTask As OPUS.Data.DBTool.ScheduledTask, ByVal setDefaults As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because it writes the texts of the designer-created
        ' controls.
        Translate()

        ' This object's LoginInfo supplies the server instance name in Initialize and the login
        ' for both save calls in cmdOK_Click.
        _bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)
        ' cmdOK_Click writes the edited values into this same task object before saving it.
        _scheduledTask = scheduledTask
        ' Read only once, in Initialize, during Load.
        _setDefaults = setDefaults

    End Sub
#End Region
    'model
#Region "Model"

    Private _bOpusDatabaseTool As BOpusDatabaseTool = Nothing
    Private _scheduledTask As ScheduledTask = Nothing
    Private _setDefaults As Boolean = False
    ''' <summary>
    ''' True when the server instance's machine matches this computer. It decides whether Browse is
    ''' shown and whether OK checks and creates the folder.
    ''' </summary>
    Private _localHost As Boolean = False
#End Region
    'view-machine-generated
#Region "View-Machine-Generated"
#End Region
    'view-user-generated
#Region "View-User-Generated"

    Private Sub frmConfigureBackup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' An exception here is traced and swallowed, so the form still opens with the controls
            ' filled before the failure.
            Initialize()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            SetControls()
        End Try

    End Sub

    Private Sub Initialize()
        Dim computerName As String = OPUS.General.Functions.GetComputerName()
        ' Uses the part of the server instance name that GetLeftText takes at the backslash, and
        ' compares it with the computer name without regard to case.
        Dim localHostName As String = OPUS.General.Functions.GetLeftText(_bOpusDatabaseTool.LoginInfo.ServerInstanceName, "\")
        _localHost = (computerName.ToLower = localHostName.ToLower)
        cmdBrowse.Visible = _localHost

        ' The start date stays hidden and disabled, but its value is still saved by OK and decides
        ' which weekly file name SetFileNames highlights.
        lblStartDate.Visible = False
        dtpStartDate.Visible = False
        lblStartDate.Enabled = False
        dtpStartDate.Enabled = False


        ' The list must be filled first because FillTaskInformation and SetDefaults select items
        ' through IndexOfId. On an empty list, IndexOfId returns -1 and nothing would be selected.
        FillEveryRepeatComboBox()
        FillTaskInformation()
        ' Runs after FillTaskInformation, so the defaults replace the task's stored values in the
        ' overlapping fields but leave the task name and file names alone.
        If _setDefaults Then
            SetDefaults()
        End If

        cmdOK.Select()

    End Sub

    Private Sub Clear()

        Try
            'Set default values.
            txtTaskName.Text = ""
            txtFileName1.Text = ""
            txtFileName2.Text = ""
            txtFileName3.Text = ""
            txtWorkingFolder.Text = ""
            ' MinimumDateTime is the value SetFileNames treats as "no start date", which leaves
            ' every file name uncoloured.
            dtpStartDate.Value = DateTimePicker.MinimumDateTime
            cboEveryRepeat.SelectedIndex = IndexOfId(cboEveryRepeat, 0)
            dtpStartTime.Value = DateTime.Parse("00:00")
            dtpEndTime.Value = DateTime.Parse("00:00")
            ' CheckedChanged fires only when the value changes. Setting True and then False makes
            ' sure the handler runs for False, which sets the end time to 00:00 and disables the
            ' picker.
            chkUseEndTime.Checked = True
            chkUseEndTime.Checked = False
            ClearWeekdays()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

    End Sub

    Private Sub ClearWeekdays()

        chkMonday.Checked = False
        chkTuesday.Checked = False
        chkWednesday.Checked = False
        chkThursday.Checked = False
        chkFriday.Checked = False
        chkSaturday.Checked = False
        chkSunday.Checked = False

    End Sub

    Private Sub SetDefaults()

        Try
            txtWorkingFolder.Text = DatabaseTool.GetDefaultBackupPath()
            dtpStartDate.Value = DateTime.Parse("2000-01-01")
            cboEveryRepeat.SelectedIndex = IndexOfId(cboEveryRepeat, 60)
            dtpStartTime.Value = DateTime.Parse("07:00")
            dtpEndTime.Value = DateTime.Parse("20:00")
            chkUseEndTime.Checked = False
            ' The reverse toggle makes sure the handler runs for True. It enables the end-time
            ' picker and sets it to 20:00, which also replaces the value set just above.
            chkUseEndTime.Checked = True

            chkMonday.Checked = True
            chkTuesday.Checked = True
            chkWednesday.Checked = True
            chkThursday.Checked = True
            chkFriday.Checked = True
            chkSaturday.Checked = False
            chkSunday.Checked = False

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Checks each day whose flag bit is set in the mask. For example, Monday Or Friday checks
    ''' exactly those two boxes.
    ''' </summary>
    Private Sub SetWeekdays(ByVal runAtDay As RunAtDayFlags)

        chkMonday.Checked = ((runAtDay And RunAtDayFlags.Monday) = RunAtDayFlags.Monday)
        chkTuesday.Checked = ((runAtDay And RunAtDayFlags.Tuesday) = RunAtDayFlags.Tuesday)
        chkWednesday.Checked = ((runAtDay And RunAtDayFlags.Wednesday) = RunAtDayFlags.Wednesday)
        chkThursday.Checked = ((runAtDay And RunAtDayFlags.Thursday) = RunAtDayFlags.Thursday)
        chkFriday.Checked = ((runAtDay And RunAtDayFlags.Friday) = RunAtDayFlags.Friday)
        chkSaturday.Checked = ((runAtDay And RunAtDayFlags.Saturday) = RunAtDayFlags.Saturday)
        chkSunday.Checked = ((runAtDay And RunAtDayFlags.Sunday) = RunAtDayFlags.Sunday)

    End Sub

    ''' <summary>
    ''' Inverse of SetWeekdays: ORs in one flag per checked box, and returns None when no box is
    ''' checked.
    ''' </summary>
    Private Function GetWeekdays() As RunAtDayFlags

        Dim runAtDay As RunAtDayFlags = RunAtDayFlags.None
        If chkMonday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Monday
        End If
        If chkTuesday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Tuesday
        End If
        If chkWednesday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Wednesday
        End If
        If chkThursday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Thursday
        End If
        If chkFriday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Friday
        End If
        If chkSaturday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Saturday
        End If
        If chkSunday.Checked Then
            runAtDay = runAtDay Or RunAtDayFlags.Sunday
        End If

        Return runAtDay

    End Function

    Private Sub FillEveryRepeatComboBox()

        Try

            ' The DataSource is cleared first because WinForms does not allow Items to be changed
            ' while a DataSource is bound.
            Me.cboEveryRepeat.DataSource = Nothing
            Me.cboEveryRepeat.Items.Clear()
            Me.cboEveryRepeat.Text = ""

            Dim cboItems As New List(Of CboItemOpus)
            ' ID 0 stands for no repeat. The loop then adds 20, 30 … 120, giving 12 items, so ID
            ' 60 sits at index 5.
            cboItems.Add(New CboItemOpus(0, My.Resources.resNone_))
            Dim i As Integer = 0
            For i = 20 To 120 Step 10
                cboItems.Add(New CboItemOpus(i, i.ToString))
            Next

            Me.cboEveryRepeat.DataSource = cboItems
            Me.cboEveryRepeat.DisplayMember = "DisplayedName"
            Me.cboEveryRepeat.ValueMember = "ID"
            Me.cboEveryRepeat.SelectedIndex = IndexOfId(cboEveryRepeat, 0)

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

    End Sub

    Private Sub FillTaskInformation()

        Try
            If Not _scheduledTask Is Nothing Then
                txtTaskName.Text = _scheduledTask.Name
                txtWorkingFolder.Text = _scheduledTask.WorkingFolder

                If Not _scheduledTask.Trigger Is Nothing Then
                    ' Comparing to Nothing tests for the default Date. That value is below
                    ' DateTimePicker's allowed range, so it is swapped for MinimumDateTime rather
                    ' than assigned.
                    If Not _scheduledTask.Trigger.StartDate = Nothing Then
                        dtpStartDate.Value = _scheduledTask.Trigger.StartDate
                    Else
                        dtpStartDate.Value = DateTimePicker.MinimumDateTime
                    End If

                    ' Must follow the start-date assignment, because SetFileNames reads
                    ' dtpStartDate.Value to pick the highlighted file.
                    SetFileNames()
                    SetWeekdays(_scheduledTask.Trigger.RunAtDay)
                    If Not _scheduledTask.Trigger.EveryMinuteRepeat Is Nothing Then
                        Dim val As Short = _scheduledTask.Trigger.EveryMinuteRepeat.Value
                        ' A stored interval not in the list, such as 15, gives index -1 and leaves
                        ' the combo box with no selection.
                        cboEveryRepeat.SelectedIndex = IndexOfId(cboEveryRepeat, val)
                    Else
                        cboEveryRepeat.SelectedIndex = IndexOfId(cboEveryRepeat, 0)
                    End If

                    dtpStartTime.Value = DateTime.Parse(_scheduledTask.Trigger.StartTimeString)
                    If Not _scheduledTask.Trigger.EndTime Is Nothing Then
                        ' The box is checked before the end time is set, so the handler's 20:00 is
                        ' replaced by the stored end time rather than the other way round.
                        chkUseEndTime.Checked = True
                        dtpEndTime.Value = DateTime.Parse(_scheduledTask.Trigger.EndTimeString)
                    Else
                        dtpEndTime.Value = DateTime.Parse("00:00")
                        ' Same toggle as in Clear, which forces the handler to reset the end time
                        ' to 00:00 and disable the picker.
                        chkUseEndTime.Checked = True
                        chkUseEndTime.Checked = False
                    End If


                Else
                    ' Without a trigger, only the weekdays are reset. The file names stay empty
                    ' and the time controls keep their designer values.
                    ClearWeekdays()
                End If
            Else
                ' With no task at all, every field falls back to the empty values set by Clear.
                Clear()
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try


    End Sub


    Private Sub SetFileNames()

        ' Builds three names from the task name. For example, task "Daily" gives Daily_1_week.bak,
        ' Daily_2_week.bak and Daily_3_week.bak.
        txtFileName1.Text = String.Format("{0}{1}", _scheduledTask.Name, String.Format("_{0}_week.bak", 1))
        txtFileName2.Text = String.Format("{0}{1}", _scheduledTask.Name, String.Format("_{0}_week.bak", 2))
        txtFileName3.Text = String.Format("{0}{1}", _scheduledTask.Name, String.Format("_{0}_week.bak", 3))

        Dim weekOfMonth As Integer = 0
        If Not dtpStartDate.Value = DateTimePicker.MinimumDateTime Then
            ' The suffix comes from the start date. A result of 1, 2 or 3 colours that file blue,
            ' and any other value (including 0 for no start date) leaves all three in the normal
            ' text colour.
            weekOfMonth = DBFunctions.GetWeeklyFileSuffix(dtpStartDate.Value)
        Else
            weekOfMonth = 0
        End If

        Select Case weekOfMonth
            Case 1
                txtFileName1.ForeColor = System.Drawing.Color.Blue
                txtFileName2.ForeColor = System.Drawing.SystemColors.ControlText
                txtFileName3.ForeColor = System.Drawing.SystemColors.ControlText
            Case 2
                txtFileName1.ForeColor = System.Drawing.SystemColors.ControlText
                txtFileName2.ForeColor = System.Drawing.Color.Blue
                txtFileName3.ForeColor = System.Drawing.SystemColors.ControlText
            Case 3
                txtFileName1.ForeColor = System.Drawing.SystemColors.ControlText
                txtFileName2.ForeColor = System.Drawing.SystemColors.ControlText
                txtFileName3.ForeColor = System.Drawing.Color.Blue
            Case Else '0
                txtFileName1.ForeColor = System.Drawing.SystemColors.ControlText
                txtFileName2.ForeColor = System.Drawing.SystemColors.ControlText
                txtFileName3.ForeColor = System.Drawing.SystemColors.ControlText
        End Select


    End Sub

    ''' <summary>
    ''' Reachable only when the server is on this machine, since Initialize hides the button
    ''' otherwise.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click

        Try

            Dim workingFolder As String = ""

            If txtWorkingFolder.Text.Trim <> "" Then
                workingFolder = txtWorkingFolder.Text.Trim
            Else
                workingFolder = DatabaseTool.GetDefaultBackupPath()
            End If

            Dim success As Boolean = False
            Dim newFolderCreated As Boolean = False
            ' The starting folder is created if it is missing. newFolderCreated records whether
            ' that happened, so a cancel can remove it again.
            success = OPUS.UI.DBManager.frmDatabaseManager.CheckAndCreateFolder(workingFolder, newFolderCreated)

            If success Then
                'Start the dialog at the current working folder.
                folderBrowserDialog.SelectedPath = workingFolder

                ' Show the dialog and get the result.
                Dim result As DialogResult = folderBrowserDialog.ShowDialog(Me)
                ' Repaints the form once the dialog closes, before the text box is updated.
                Me.Refresh()
                If result = DialogResult.OK Then
                    workingFolder = folderBrowserDialog.SelectedPath
                    txtWorkingFolder.Text = workingFolder
                Else
                    If newFolderCreated Then
                        ' Cancelling removes a folder created only for this dialog, together with
                        ' anything inside it.
                        FileIO.FileSystem.DeleteDirectory(workingFolder, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If

                End If
            Else
                ' Unlike cmdOK_Click, this message is shown without a path filled into the
                ' resource text.
                UserMessage.ShowError(Me, My.Resources.resOpenPathFailed)
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefault.Click
        SetDefaults()
    End Sub

    ''' <summary>
    ''' The order is: validate the folder, copy the controls into the trigger, Update, then save the
    ''' task and the trigger. Any exception, including the one thrown for a bad folder, shows
    ''' resEditTaskFailed and keeps the form open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim preCurWin As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim workingFolder As String = txtWorkingFolder.Text.Trim
            Dim success As Boolean = False
            Dim newFolderCreated As Boolean = False
            ' An empty folder always fails. A non-empty one is created locally when missing, and
            ' is accepted unchecked when the server is remote.
            If workingFolder <> "" Then
                'Create a new folder if one doesn't exist.
                If _localHost Then
                    success = OPUS.UI.DBManager.frmDatabaseManager.CheckAndCreateFolder(workingFolder, newFolderCreated)
                Else
                    'Do we want to check if the working folder exists on remote host?
                    success = True
                End If
            Else
                success = False
            End If
            If success Then
                _scheduledTask.WorkingFolder = workingFolder
            Else
                Dim errorMsg As String = String.Format(My.Resources.resOpenPathFailed, workingFolder)
                ' Raised so the Catch below shows the failure message together with this text.
                Throw New Exception(errorMsg)
            End If


            If Not _scheduledTask.Trigger Is Nothing Then
                _scheduledTask.Trigger.StartDate = dtpStartDate.Value
                _scheduledTask.Trigger.RunAtDay = GetWeekdays()

                ' Any selection other than the None item is saved as its ID as a Byte (20–120
                ' fits). The None item clears the repeat.
                If Not cboEveryRepeat.SelectedIndex = IndexOfId(cboEveryRepeat, 0) Then
                    _scheduledTask.Trigger.EveryMinuteRepeat = CByte(cboEveryRepeat.SelectedValue)
                Else
                    _scheduledTask.Trigger.EveryMinuteRepeat = Nothing
                End If

                Dim pHour As Integer = dtpStartTime.Value.Hour
                Dim pMinutes As Integer = dtpStartTime.Value.Minute
                ' Times are saved as hour*100+minute. For example, 07:30 becomes 730 and 20:00
                ' becomes 2000; the largest, 2359, fits in a Short.
                _scheduledTask.Trigger.StartTime = CShort((100 * pHour) + pMinutes)

                If chkUseEndTime.Checked Then
                    pHour = dtpEndTime.Value.Hour
                    pMinutes = dtpEndTime.Value.Minute
                    ' Saved only while the box is checked. Otherwise the trigger has no end time,
                    ' whatever the picker shows.
                    _scheduledTask.Trigger.EndTime = CShort((100 * pHour) + pMinutes)
                Else
                    _scheduledTask.Trigger.EndTime = Nothing
                End If
            End If


            _scheduledTask.Update()

            success = False
            success = TaskFunctions.SetScheduledTask(Me._bOpusDatabaseTool.LoginInfo, Me._scheduledTask)
            If Not _scheduledTask.Trigger Is Nothing Then
                ' Because And does not short-circuit, the trigger is saved even when the task save
                ' returned False. The combined result then stays False.
                success = success And TaskFunctions.SetScheduledTaskTrigger(Me._bOpusDatabaseTool.LoginInfo, _scheduledTask.Trigger)
            End If


            ' On failure, the form stays open so the user can change values and press OK again.
            If success Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Dim errorMsg As String = String.Format(My.Resources.resEditTaskFailed, _scheduledTask.Name)
                UserMessage.ShowInformation(Me, errorMsg)
            End If

        Catch ex As Exception
            ' The cursor is restored before the message box is shown. Finally restores it again on
            ' every path.
            Me.Cursor = preCurWin

            Dim errorMsg As String = String.Format(My.Resources.resEditTaskFailed, _scheduledTask.Name)
            errorMsg &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(errorMsg)
            UserMessage.ShowInformation(Me, errorMsg)
            Me.Refresh()
        Finally
            SetControls()
            Me.Cursor = preCurWin
        End Try

    End Sub

    ''' <summary>
    ''' Checking sets the end time to 20:00 and unchecking resets it to 00:00. Either way, any end
    ''' time set before the change is overwritten, which is why callers set the box first and the
    ''' time after.
    ''' </summary>
    Private Sub chkUseEndTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseEndTime.CheckedChanged

        Try
            If chkUseEndTime.Checked Then
                dtpEndTime.Value = DateTime.Parse("20:00")
            Else
                dtpEndTime.Value = DateTime.Parse("00:00")
            End If
            dtpEndTime.Enabled = chkUseEndTime.Checked
        Catch ex As Exception
            ' Unlike the other handlers, errors here go to the base class's HandleError instead of
            ' Trace.
            HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' A linear scan that returns the position of the first item with the given ID, or -1 when none
    ''' matches. Every item must be a CboItemOpus.
    ''' </summary>
    Private Shared Function IndexOfId(ByVal cbo As System.Windows.Forms.ComboBox, ByVal id As Integer) As Integer

        Dim index As Integer = -1

        Dim i As Integer = 0
        For Each cboItem As CboItemOpus In cbo.Items
            If cboItem.ID = id Then
                index = i
                Exit For
            End If
            i += 1
        Next

        Return index

    End Function

    ''' <summary>
    ''' Has no body, so the calls from the Load and OK handlers have no effect.
    ''' </summary>
    Private Sub SetControls()

    End Sub
#End Region
    'overrides
#Region "Overrides"

    ''' <summary>
    ''' Translate messages.
    ''' </summary>
    Public Overrides Sub Translate()

        ' Called from the constructor right after InitializeComponent. Each weekday box takes its
        ' text from GetLeftText and its tooltip from GetRightText of the same resource. The file
        ' labels get "1:", "2:" and "3:" appended, and the minute label is shown in lower case.
        Try

            Me.Text = My.Resources.frmConfigureBackup_Text
            Me.lblTaskName.Text = My.Resources.resTaskName & ":"
            Me.lblFileName1.Text = My.Resources.resFileName & "1:"
            Me.lblFileName2.Text = My.Resources.resFileName & "2:"
            Me.lblFileName3.Text = My.Resources.resFileName & "3:"
            Me.lblFilePath.Text = My.Resources.resFilePath & ":"
            Me.toolTip.SetToolTip(Me.cmdBrowse, OPUS.General.Functions.GetRightText(My.Resources.cmdBrowse_Text))


            Me.grpSchedule.Text = My.Resources.resSchedule
            Me.lblStartDate.Text = My.Resources.resStartDate & ":"

            Me.chkMonday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resMonday)
            Me.toolTip.SetToolTip(Me.chkMonday, OPUS.General.Functions.GetRightText(My.Resources.resMonday))

            Me.chkTuesday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resTuesday)
            Me.toolTip.SetToolTip(Me.chkTuesday, OPUS.General.Functions.GetRightText(My.Resources.resTuesday))

            Me.chkWednesday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resWednesday)
            Me.toolTip.SetToolTip(Me.chkWednesday, OPUS.General.Functions.GetRightText(My.Resources.resWednesday))

            Me.chkThursday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resThursday)
            Me.toolTip.SetToolTip(Me.chkThursday, OPUS.General.Functions.GetRightText(My.Resources.resThursday))

            Me.chkFriday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resFriday)
            Me.toolTip.SetToolTip(Me.chkFriday, OPUS.General.Functions.GetRightText(My.Resources.resFriday))

            Me.chkSaturday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resSaturday)
            Me.toolTip.SetToolTip(Me.chkSaturday, OPUS.General.Functions.GetRightText(My.Resources.resSaturday))

            Me.chkSunday.Text = OPUS.General.Functions.GetLeftText(My.Resources.resSunday)
            Me.toolTip.SetToolTip(Me.chkSunday, OPUS.General.Functions.GetRightText(My.Resources.resSunday))

            Me.lblEveryRepeat.Text = My.Resources.resRepeatEvery & ":"
            Me.lblMinute.Text = My.Resources.resMinute.ToLower

            Me.lblStartTime.Text = My.Resources.resStartTime & ":"
            Me.lblEndTime.Text = My.Resources.resEndTime & ":"
            Me.chkUseEndTime.Text = My.Resources.resEndTime

            Me.cmdDefault.Text = My.Resources.resDefaultSettings

            Me.cmdOK.Text = My.Resources.cmdOK_Text
            Me.cmdCancel.Text = My.Resources.cmdCancel_Text

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

    End Sub

#End Region
End Class
