' Edits the remembered note stored in ActorRememberNotes for the active customer, together with a
' flag saying whether the note should pop up. HentData loads the note and flag into MemoT and
' chkPopupNotes, stamping the text with the user's initials and today's date, and Save replaces
' the stored row. While data loads, _updatingData stops edit events from marking the form
' modified. SetModified drives cmdSave through the permission provider, and OkToLeave, cmdOK and
' cmdCancel read cmdSave.Enabled to decide whether unsaved changes exist. The form subscribes to
' ActiveCustomerChanged on load and unsubscribes when closed.
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers

Friend Class Notatblokk
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' True only while HentData fills the controls, so their change events do not count as user
    ''' edits.
    ''' </summary>
    Private _updatingData As Boolean = False
    ''' <summary>
    ''' True when no stored note was found for the customer; Delete then builds no DELETE statement.
    ''' </summary>
    Private _isNew As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Translate and SetPermissions both touch controls, so they must run after
        ' InitializeComponent.
        Translate()
        SetPermissions()
    End Sub

    ''' <summary>
    ''' Reloads the note for the newly active customer, and clears the modified state. Unsaved edits
    ''' to the previous customer's note are overwritten without a prompt.
    ''' </summary>
    Private Sub ActorChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GLBPID > 0 Then
            HentData()
            SetModified(False)
        End If
    End Sub

    Private Sub Notatblokk_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Pairs with the AddHandler in Notatblokk_Load, so the global instance stops calling
            ' ActorChanged on a closed form.
            RemoveHandler OPUS.Global.OpusGlobal.Instance.ActiveCustomerChanged, AddressOf ActorChanged

        Catch ex As Exception

            VisErr(Me, ex, "Notatblokk.Notatblokk_FormClosed")
        End Try
    End Sub

    Private Sub Notatblokk_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Subscribed before the Try, so the handler is in place even if loading fails; FormClosed
        ' removes it.
        AddHandler OPUS.Global.OpusGlobal.Instance.ActiveCustomerChanged, AddressOf ActorChanged
        Try
            If GLBPID > 0 Then
                HentData()

                SetModified(False)
                MemoT.Select()
            Else
                ' With no positive GLBPID there is no customer to load a note for, so the form
                ' warns and closes.
                UserMessage.ShowWarning(Me, LoadResString(837))
                Me.Close()
            End If


        Catch ex As Exception
            VisErr(Me, ex, "Notatblokk, Form_Load", False)
        End Try

    End Sub

    Private Sub Notatblokk_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancelling the close keeps the form open when the user chooses Cancel at the
        ' unsaved-changes prompt or a save fails.
        If (Not OkToLeave()) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless there are unsaved changes. Yes returns the result of Save, No discards
    ''' the changes, and Cancel returns False. If an exception occurs before a branch is chosen, the
    ''' initial True stands.
    ''' </summary>
    Private Function OkToLeave() As Boolean
        Dim result As DialogResult

        Dim sMelding As String
        OkToLeave = True
        Try

            If cmdSave.Enabled Then

                sMelding = LoadResString(5416)

                result = UserMessage.ShowWarningQuestionCancel(Me, sMelding)

                If result = System.Windows.Forms.DialogResult.Yes Then
                    OkToLeave = Save()
                ElseIf result = System.Windows.Forms.DialogResult.No Then
                    OkToLeave = True
                Else    '' Cancel
                    OkToLeave = False
                End If

            End If
        Catch ex As Exception
            Me.HandleError(ex)
        End Try
    End Function

    Private Sub SetModified(ByVal modified As Boolean)
        ' cmdSave.Enabled, which the closing logic treats as "modified", is controlled through
        ' this state together with the button's permissions.
        Me.PermissionProvider.SetState(Me.cmdSave, modified)
        Me.PermissionProvider.ApplyPermissions()
    End Sub

    Private Sub SetPermissions()
        '' Må sjekke om bruker har lov til å slette en notatblokk
        Me.PermissionProvider.SetEntity(Me.cmdSave, OPUS.Main.Entity.PatientCardNotes)
        Me.PermissionProvider.SetPermission(cmdSave, OPUS.Main.Permission.Update)
        Me.PermissionProvider.SetState(Me.cmdSave, True)
        Me.PermissionProvider.SetEntity(Me.cmdOK, OPUS.Main.Entity.PatientCardNotes)
        Me.PermissionProvider.SetPermission(cmdOK, OPUS.Main.Permission.Update)
        Me.PermissionProvider.SetState(Me.cmdOK, True)
        Me.PermissionProvider.SetEntity(Me.cmdDelete, OPUS.Main.Entity.PatientCardNotes)
        Me.PermissionProvider.SetPermission(cmdDelete, OPUS.Main.Permission.Delete)
        Me.PermissionProvider.SetState(Me.cmdDelete, True)

        Dim bHasAccess = False

        bHasAccess = OPUS.Global.OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.PatientCardNotes, OPUS.Main.Permission.Update)
        ' Without Update access the note can be read but not edited.
        MemoT.ReadOnly = Not bHasAccess
    End Sub

    Public Overrides Sub Translate()

        Me.Text = LoadResString(841)
        Me.toolTip.SetToolTip(cmdSave, LoadResString(42))
        Me.toolTip.SetToolTip(cmdDelete, LoadResString(15))
        cmdOK.Text = LoadResString(3)
        cmdCancel.Text = LoadResString(2)
        Me.chkPopupNotes.Text = LoadResString("Notat_chkPopupNotes_Text")
    End Sub

    Public Sub HentData()

        Dim sNotat As String
        Dim sSQL As String
        Dim sInitialer As String

        Try
            _updatingData = True

            ' The stamp is the value from FinnInitialer for pubWID, a space, today's date and a
            ' colon. It marks where today's entry begins.
            sInitialer = FinnInitialer(pubWID) & " " & Today & ":"

            sSQL = "SELECT RememberNotes FROM ActorRememberNotes WHERE ActorID = " & CStr(Global.OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID)

            MemoT.Text = ""
            chkPopupNotes.Checked = False
            MemoT.Focus()
            sNotat = DataKonv.IkkeNull(sqlGet(sSQL, True, Nothing))
            ' A non-empty stored note means a row exists, so the form is not new.
            If sNotat <> "" Then
                _isNew = False
                MemoT.Text = sNotat
                ' The stamp is appended only once per day. For example, a stored note "Called
                ' back" with no stamp for today becomes "Called back", a blank line, the stamp,
                ' then a line break. Reopening the note the same day finds the stamp and leaves
                ' the text unchanged. The search ignores case.
                If (InStr(1, MemoT.Text, sInitialer, vbTextCompare) = 0) Then
                    MemoT.Text = MemoT.Text & vbCrLf & vbCrLf & sInitialer & vbCrLf
                End If
                ' Only sets the box, which was cleared above for the new customer.
                If DataKonv.IkkeNullBool(sqlGet("SELECT PopupRememberNotes FROM ActorRememberNotes WHERE ActorID = " & CStr(Global.OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID), True, Nothing)) Then 'some notes is stored, if popup is false then already showed the notes
                    chkPopupNotes.Checked = True
                End If
            Else
                _isNew = True
                MemoT.Text = sInitialer & vbCrLf
            End If

            'OPUS-1569
            If New SettingController().GetSetting(OPUS.Master.Settings.OpenPatientNotesOnPatientLoad, OPUS.Setup.SettingArea.MainForm) Then
                chkPopupNotes.Checked = True
            End If

            ' Sends Ctrl+End to the focused MemoT, so the caret lands after the stamp, ready for
            ' typing.
            SendKeys.Send("^{end}")

        Catch ex As Exception
            VisErr(Me, ex, "Notatblokk, HentData")
        Finally
            _updatingData = False
        End Try


    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Disabling Save first means the FormClosing check finds no unsaved changes and closes
        ' without asking.
        cmdSave.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If cmdSave.Enabled Then
            ' If the save fails, the form stays open with the user's text intact.
            If Save() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Save()
    End Sub

    Private Function Save() As Boolean
        Dim sSQL As String
        Dim iNull As Integer

        Try


            sSQL = ""
            ' A save replaces the row: the existing row for the customer is deleted, then a new
            ' one is inserted.
            sSQL = "DELETE ActorRememberNotes WHERE ActorID = " & CStr(Global.OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID)

            iNull = 0
            Call sqlExecute(sSQL, iNull, True)

            ' When the memo is empty, sSQL still holds the DELETE, so the second execute simply
            ' repeats it and no row remains.
            If MemoT.Text <> "" Then
                If chkPopupNotes.Checked Then
                    ' The memo text is passed through GetSQLString, then TilNull with '' as the
                    ' fallback. PopupRememberNotes is stored as '1' or '0' from the checkbox.
                    sSQL = "INSERT INTO ActorRememberNotes(ActorID, RememberNotes, PopupRememberNotes) VALUES(" & CStr(Global.OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID) & "," & TilNull(OPUS.General.Functions.GetSQLString(MemoT.Text), "''") & ",'1')"
                Else
                    sSQL = "INSERT INTO ActorRememberNotes(ActorID, RememberNotes, PopupRememberNotes) VALUES(" & CStr(Global.OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID) & "," & TilNull(OPUS.General.Functions.GetSQLString(MemoT.Text), "''") & ",'0')"
                End If
            End If

            iNull = 0
            Call sqlExecute(sSQL, iNull, True)
            _isNew = False
            SetModified(False)
            ' Refreshes the active customer so that other views pick up the changed note.
            RefreshActiveCustomer(Me)

            Save = True

        Catch ex As Exception
            VisErr(Me, ex, "Notatblokk, Save")
            Save = False
        End Try

    End Function


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Delete()
    End Sub

    Private Sub Delete()
        Dim sSQL As String
        Dim iNull As Integer

        Dim sMelding As String
        Dim iDialogResult As DialogResult

        Try

            sMelding = LoadResString(2395)

            iDialogResult = UserMessage.ShowQuestion(Me, sMelding)
            ' Repaints the form after the confirmation dialog closes.
            Me.Refresh()

            If iDialogResult = System.Windows.Forms.DialogResult.Yes Then   'Ja

                sSQL = ""

                If _isNew = False Then

                    ' This statement uses GLBPID, while Save and HentData use
                    ' ActiveCustomer.ActorID.
                    sSQL = "DELETE ActorRememberNotes WHERE ActorID = " & CStr(GLBPID)

                End If

                iNull = 0
                Call sqlExecute(sSQL, iNull, True)

                RefreshActiveCustomer(Me)
                ' Clearing the modified state keeps the Close below from asking to save the note
                ' that was just deleted.
                SetModified(False)

                Me.Close()
            End If

        Catch ex As Exception
            VisErr(Me, ex, "Notatblokk, Delete")
        End Try

    End Sub

    Private Sub MemoT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemoT.TextChanged
        ' Only user edits mark the form modified. Changes made while HentData loads data are
        ' ignored.
        If Not _updatingData Then SetModified(True)
    End Sub

    Private Sub chkPopupNotes_CheckedChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPopupNotes.CheckedChanged
        If Not _updatingData Then SetModified(True)
    End Sub
End Class
