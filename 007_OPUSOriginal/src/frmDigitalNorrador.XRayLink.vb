' Moves the x-ray integration settings between this form's controls and the shared per-system
' array GlbXRayLink, and copies stored XRaySettings rows between computers. UpdateDefaultCombo
' rebuilds the default-system list through FillDefaultCombo from the ticked system checkboxes.
' UpdateXRayLink writes the visible controls back for one system; several systems reuse the same
' text boxes for other meanings, which the Prepare*Settings and FacadOutputMapSetting layout
' helpers reflect. Both copy buttons call Save before copying, so the database holds the on-screen
' edits. The patient-ID radio handlers route through ConfirmPatientIdChange, which may revert the
' choice.
Imports OPUS.UI.General
Imports OPUS.Crypto
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports OPUS.Global
Imports System.Data.SqlClient
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmDigitalNorrador
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Rebuilds the default-system combo and keeps the previous choice by its item data, which is
    ''' the system number, not the combo position. For example, if system 7 was the default and is
    ''' still ticked, it is found again and reselected; if it was unticked, the first listed system
    ''' takes its place.
    ''' </summary>
    Private Sub UpdateDefaultCombo()
        Dim lDefault As Integer

        ' On an empty combo lDefault stays 0, which is the item data of "Ingen".
        If cboDefault.Items.Count > 0 Then
            lDefault = VB6.GetItemData(cboDefault, cboDefault.SelectedIndex)
        End If

        FillDefaultCombo()

        ' A negative lIdx means the old default is no longer in the rebuilt list.
        Dim lIdx As Integer = controlFindInCombo(cboDefault, lDefault, True, -1)
        ' Index 0 is always "Ingen", and a chosen "Ingen" stays chosen. A lost default falls back
        ' to the first enabled system, or to "Ingen" when none is enabled.
        If lIdx >= 0 Then
            cboDefault.SelectedIndex = lIdx
        ElseIf cboDefault.Items.Count > 1 Then
            cboDefault.SelectedIndex = 1
        Else
            cboDefault.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Each item carries its system number as item data and the checkbox caption as text. Excluded
    ''' and unticked systems are skipped, so a combo position does not equal a system number.
    ''' </summary>
    Private Sub FillDefaultCombo()
        Dim i As Integer

        cboDefault.Items.Clear()

        cboDefault.Items.Insert(0, New VB6.ListBoxItem("Ingen", 0))

        For i = 1 To 31
            If ExcludedXraySystems.Contains(i) Then
                Continue For
            End If

            If chkSystem(CShort(i)).CheckState = System.Windows.Forms.CheckState.Checked Then
                cboDefault.Items.Add(New VB6.ListBoxItem(chkSystem(CShort(i)).Text, i))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Copies the current tab's controls into GlbXRayLink(idx). Index 0 ("Ingen") and excluded
    ''' systems have no entry, so nothing is written for them.
    ''' </summary>
    Private Sub UpdateXRayLink(ByRef idx As Integer)
        Dim s As Integer
        Dim i As Integer

        If idx = 0 OrElse ExcludedXraySystems.Contains(idx) Then
            Exit Sub
        End If

        ' chkLogin is hidden here, but its Checked value is still read below for systems 10, 14,
        ' 26 and 31.
        chkLogin.Visible = False
        With GlbXRayLink(idx)
            ' Enabled is stored as the string "True" or an empty string. An indeterminate checkbox
            ' counts as disabled.
            s = chkSystem(CShort(idx)).CheckState
            Select Case s
                Case System.Windows.Forms.CheckState.Checked
                    .Enabled = "True"
                Case Else
                    .Enabled = ""
            End Select

            i = idx
            .Cmd = tCmd.Text
            .DB = tDB.Text

            ' ManualStart is kept only while its checkbox is shown, as PrepareDentalEyeSettings
            ' does. Otherwise it is forced to False, so a stale hidden tick is not saved.
            If chkManualStart.Visible Then
                .ManualStart = chkManualStart.Checked
            Else
                .ManualStart = False
            End If

            ' The format name is looked up by combo position, so the order of cboFormat must match
            ' XRayLinkFormatName.
            If cboFormat.SelectedIndex > -1 Then
                .ImgFormat = XRayLinkFormatName(cboFormat.SelectedIndex)
            Else
                .ImgFormat = ""
            End If

            ' For system 10, Stn holds a "LOGIN" flag instead of the station text; SetChkLogin
            ' turns that flag back into the checkbox state.
            Select Case idx
                Case 10 ' VIXWIN
                    If chkLogin.Checked Then
                        .Stn = "LOGIN"
                    Else
                        .Stn = ""
                    End If
                Case Else
                    .Stn = tStation.Text
            End Select

            ' This must follow the previous Select: for system 14 it overwrites the station text
            ' stored by Case Else with "EnhancedSecurity" or an empty string.
            Select Case idx
                Case 14 ' I-Dixel
                    If chkLogin.Checked Then
                        .Stn = "EnhancedSecurity"
                    Else
                        .Stn = ""
                    End If
            End Select

            ' Systems 26 and 31 reuse controls. tDB holds the user name and tIpAddress holds the
            ' password, which is encrypted before it is stored, and DB is cleared. For 26 the
            ' "LOGIN" flag goes into ID, but the patient-ID block below overwrites ID whenever
            ' frmPasID is visible.
            Select Case idx
                Case 26 ' XrayLink TRIOIMG
                    If chkLogin.Checked Then
                        .ID = "LOGIN"
                    Else
                        .ID = ""
                    End If
                    .DB = ""
                    .Username = tDB.Text
                    .Password = EncryptPassword(tIpAddress.Text)
                Case 31 'Trio
                    .DB = ""
                    .Username = tDB.Text
                    .Password = EncryptPassword(tIpAddress.Text)
                    .ADLogin = chkLogin.CheckState = CheckState.Checked
            End Select

            ' Century and Hyphen are set only for option 1. With option 0 they keep whatever
            ' values the entry already had.
            If frmPasID.Visible Then
                Select Case True
                    Case optPasID.Item(0).Checked
                        .ID = XRayLinkIDName(0)
                    Case optPasID.Item(1).Checked
                        .ID = XRayLinkIDName(1)
                        Select Case chkCentury.CheckState
                            Case CheckState.Checked
                                .Century = "True"
                            Case Else
                                .Century = ""
                        End Select
                        .Hyphen = (chkHyphen.CheckState = CheckState.Checked)
                End Select
            End If

            ' The mode index is chosen as follows: option 0 gives 0; option 1 without preview
            ' gives 1; option 1 with preview gives 2, or 3 for system 8. For example, system 8
            ' with option 1 and preview ticked stores XRayLinkModeName(3).
            If fraMode.Visible Then
                Select Case True
                    Case optMode.Item(0).Checked
                        .Mode = XRayLinkModeName(0)
                    Case optMode.Item(1).Checked
                        If chkPreview.CheckState = CheckState.Unchecked Then
                            .Mode = XRayLinkModeName(1)
                        Else
                            Dim lExitMode As Integer = 2

                            If idx = 8 Then
                                lExitMode = 3
                            End If

                            .Mode = XRayLinkModeName(lExitMode)
                        End If
                End Select
            End If
        End With

    End Sub

    ''' <summary>
    ''' Pushes this computer's x-ray settings to the chosen computers. The copy proceeds on any
    ''' answer except No. The reported count leaves out the source computer if it was selected,
    ''' because CopyXRaySettingsTo does nothing when source and destination are equal. For example,
    ''' selecting three computers including this one reports 2.
    ''' </summary>
    Private Sub cmdCopyTo_Click(sender As Object, e As EventArgs) Handles cmdCopyTo.Click
        Save()

        If UserMessage.ShowQuestion(ProjectResources.CFGDGRTG_CopyTo_AllSettingsWillBeDeleted) <> System.Windows.Forms.DialogResult.No Then
            Dim fromToComp As New frmPrintSettingSelectComputers(eMoveFromTo.[To], eCaller.Original_General)
            If fromToComp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If fromToComp.SelectedCompIds.Count > 0 Then
                    Dim count As Integer = 0
                    Dim sourceId As Integer = OpusGlobal.Instance().ActiveComputer.ComputerID
                    ' Only rows for this user ID are copied, or rows with a NULL user when it has
                    ' no value.
                    Dim sourceUser = GetCurrentXraySettingsUserID()
                    For Each destId As Integer In fromToComp.SelectedCompIds
                        CopyXRaySettingsTo(sourceId, destId, sourceUser)
                        If sourceId <> destId Then
                            count += 1
                        End If
                    Next
                    Dim msg As String
                    msg = ProjectResources.CFGDGRTG_CopyTo_Completed
                    msg = msg.Replace("%1", count.ToString())
                    UserMessage.ShowInformation(Me, msg)
                Else
                    UserMessage.ShowInformation(Me, ProjectResources.cmdCopyTo_NoComputer)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only the first selected computer is used as the source, and only its rows with a NULL user
    ''' are copied. Clearing SettingDS before InitTabs makes the tabs reload the copied rows. If the
    ''' source is this computer, nothing is copied and no message is shown.
    ''' </summary>
    Private Sub cmdCopyFrom_Click(sender As Object, e As EventArgs) Handles cmdCopyFrom.Click
        Save()

        Dim fromToComp As New frmPrintSettingSelectComputers(eMoveFromTo.From, eCaller.Original_General)
        If fromToComp.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If fromToComp.SelectedCompIds.Count > 0 Then
                Dim destId As Integer = OpusGlobal.Instance().ActiveComputer.ComputerID
                Dim sourceId As Integer = fromToComp.SelectedCompIds(0)
                CopyXRaySettingsTo(sourceId, destId, Nothing)
                If sourceId <> destId Then
                    SettingDS = Nothing
                    InitTabs()
                    UserMessage.ShowInformation(Me, ProjectResources.CFGDGRTG_CopyFrom_Completed)
                End If
            Else
                UserMessage.ShowInformation(Me, ProjectResources.cmdCopyFrom_NoComputer)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs as one batch. It first deletes every destination row for all users, then inserts the
    ''' matching source rows with User_ID set to NULL, whatever user they came from. The equality
    ''' guard skips the copy entirely, which also stops a computer's rows from being deleted before
    ''' they are read back.
    ''' </summary>
    Private Sub CopyXRaySettingsTo(fromComputer As Integer, toComputer As Integer, fromUser As Integer?)
        If fromComputer <> toComputer Then
            'Kopierar till egna DB (Vanligtvis skall det användas till andra databas, men nu kan man kopiera till sig själv
            Dim sqlDelete As New StringBuilder
            sqlDelete.Append(" " & vbNewLine)
            sqlDelete.Append("DELETE XRaySettings " & vbNewLine)
            sqlDelete.AppendLine("WHERE  Computer_ID = @To ")
            sqlDelete.Append(" " & vbNewLine)
            sqlDelete.Append("INSERT INTO XRaySettings " & vbNewLine)
            sqlDelete.Append("            (User_ID, " & vbNewLine)
            sqlDelete.Append("             Computer_ID, " & vbNewLine)
            sqlDelete.Append("             XRayType, " & vbNewLine)
            sqlDelete.Append("             Name, " & vbNewLine)
            sqlDelete.Append("             [Enabled], " & vbNewLine)
            sqlDelete.Append("             Cmd, " & vbNewLine)
            sqlDelete.Append("             DB, " & vbNewLine)
            sqlDelete.Append("             ImgFormat, " & vbNewLine)
            sqlDelete.Append("             ID, " & vbNewLine)
            sqlDelete.Append("             Mode, " & vbNewLine)
            sqlDelete.Append("             Stn, " & vbNewLine)
            sqlDelete.Append("             Century, " & vbNewLine)
            sqlDelete.Append("             ManualStart, " & vbNewLine)
            sqlDelete.Append("             Username, " & vbNewLine)
            sqlDelete.Append("             Password, " & vbNewLine)
            sqlDelete.Append("             Hyphen, " & vbNewLine)
            sqlDelete.Append("             PwdMigrated, " & vbNewLine)
            sqlDelete.Append("             ADLogin) " & vbNewLine)
            sqlDelete.Append("SELECT NULL, " & vbNewLine)
            sqlDelete.Append("       @To, " & vbNewLine)
            sqlDelete.Append("       XRayType, " & vbNewLine)
            sqlDelete.Append("       Name, " & vbNewLine)
            sqlDelete.Append("       [Enabled], " & vbNewLine)
            sqlDelete.Append("       Cmd, " & vbNewLine)
            sqlDelete.Append("       DB, " & vbNewLine)
            sqlDelete.Append("       ImgFormat, " & vbNewLine)
            sqlDelete.Append("       ID, " & vbNewLine)
            sqlDelete.Append("       Mode, " & vbNewLine)
            sqlDelete.Append("       Stn, " & vbNewLine)
            sqlDelete.Append("       Century, " & vbNewLine)
            sqlDelete.Append("       ManualStart, " & vbNewLine)
            sqlDelete.Append("       Username, " & vbNewLine)
            sqlDelete.Append("       Password, " & vbNewLine)
            sqlDelete.Append("       Hyphen, " & vbNewLine)
            sqlDelete.Append("       PwdMigrated, " & vbNewLine)
            sqlDelete.Append("       ADLogin " & vbNewLine)
            sqlDelete.Append("FROM   XRaySettings " & vbNewLine)
            sqlDelete.Append("WHERE  Computer_ID = @From " & vbNewLine)

            ' The SQL text and the parameter list must agree: @UserID appears only when fromUser
            ' has a value.
            If Not fromUser.HasValue Then
                sqlDelete.AppendLine("AND User_ID IS NULL ")
            Else
                sqlDelete.AppendLine("AND User_ID = @UserID")
            End If

            Dim para As New List(Of SqlParameter)

            para.Add(New SqlParameter("@From", fromComputer))
            para.Add(New SqlParameter("@To", toComputer))

            If fromUser.HasValue Then
                para.Add(New SqlParameter("@UserID", fromUser))
            End If

            DatabaseFactory.ExecuteNonQuery(sqlDelete.ToString, Nothing, para, 30)

        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both buttons of the pair, so the Checked test reacts only to the
    ''' button that became selected. The warning applies only on tabs 3, 5 and 9, and a refusal
    ''' reverts to option 1.
    ''' </summary>
    Private Sub _optPasID_0_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles _optPasID_0.CheckedChanged
        Dim Index = TabStrip.SelectedIndex
        If _showPatientIdChangeWarning Then
            If Index = 5 AndAlso _optPasID_0.Checked = True Then
                ConfirmPatientIdChange(Index, _optPasID_1)
            End If

            If Index = 9 AndAlso _optPasID_0.Checked = True Then
                ConfirmPatientIdChange(Index, _optPasID_1)
            End If

            If Index = 3 AndAlso _optPasID_0.Checked = True Then
                ConfirmPatientIdChange(Index, _optPasID_1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This mirrors the handler for option 0, reverting to option 0 on refusal.
    ''' </summary>
    Private Sub _optPasID_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles _optPasID_1.CheckedChanged
        Dim Index = TabStrip.SelectedIndex

        If _showPatientIdChangeWarning Then
            If Index = 5 AndAlso _optPasID_1.Checked = True Then
                ConfirmPatientIdChange(Index, _optPasID_0)
            End If
            If Index = 9 AndAlso _optPasID_1.Checked = True Then
                ConfirmPatientIdChange(Index, _optPasID_0)
            End If

            If Index = 3 AndAlso _optPasID_1.Checked = True Then
                ConfirmPatientIdChange(Index, _optPasID_0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Nothing is asked until m_bLoaded, so setting values while loading never prompts. Tab 5 and
    ''' the other tabs ask OK/Cancel with different texts. Tab 3 shows only a warning and leaves
    ''' confirm True, so the code prompt always follows there.
    ''' </summary>
    Private Sub ConfirmPatientIdChange(index As Integer, revertToButton As OpusRadioButton)
        If m_bLoaded Then
            Dim confirm As Boolean = True
            If index = 5 Then
                confirm = UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.CFGDGRTG_PatientIdChangeWarningVixWin) = System.Windows.Forms.DialogResult.OK
            ElseIf index = 3 Then
                UserMessage.ShowWarning(ProjectResources.CFGDGRTG_WarningSidexisUniqueID)
            Else
                confirm = UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.CFGDGRTG_PatientIdChangeWarning) = System.Windows.Forms.DialogResult.OK
            End If

            ' OrElse means the code prompt is shown only after a confirmation. The flag is cleared
            ' around the revert so that the revert button's own CheckedChanged does not prompt
            ' again.
            If Not confirm OrElse Not IsTodaysCodeVerified() Then
                _showPatientIdChangeWarning = False
                revertToButton.Checked = True
                _showPatientIdChangeWarning = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The prompt shows pubCID times 2. The answer must equal that shown number times today's date
    ''' as an OLE Automation value. For example, if the prompt shows 10 and today's value is D, only
    ''' 10×D passes. Val of an empty or cancelled entry gives 0.
    ''' </summary>
    Private Function IsTodaysCodeVerified() As Boolean
        Dim plmCode As Double = Val(InputBox(
                LoadResString(4092) & vbLf & vbLf & LoadResString(4094) &
                ": " & Val(CStr(pubCID)) * 2))

        ' Formatting Now as a short date and parsing it back drops the time of day, so the
        ' expected value stays the same for the whole day.
        If (plmCode = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now(), "Short Date")).ToOADate) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Repurposes the station label and text box as an output-folder field, and records the mode in
    ''' _isFacad. A MaxLength of 0 removes the length limit for a path. The other branch restores
    ''' the station layout but does not change visibility.
    ''' </summary>
    Private Sub FacadOutputMapSetting(showExtraFacad As Boolean)
        If showExtraFacad Then
            With lStation
                .Text = ProjectResources.CFGDGRTG_FacadOutputFolder
                .Visible = True
                tStation.Visible = True
                cmdIpAddress.Visible = True
                .Top = 66
                tStation.Top = 62
                tStation.Width = 340
                tStation.MaxLength = 0
                tStation.BringToFront()
                cmdIpAddress.Top = 62
                cmdIpAddress.Left = 471
            End With
            _isFacad = True
        Else
            With lStation
                .Text = LoadResString(5529)
                .Top = 89
                tStation.Top = 85
                tStation.Width = 129
                tStation.MaxLength = 20
                cmdIpAddress.Top = 106
                cmdIpAddress.Left = 260
            End With
            _isFacad = False
        End If
    End Sub


    ''' <summary>
    ''' Shows or hides the label, text box and button together.
    ''' </summary>
    Private Sub DefaulFilepathNewPC(show As Boolean)
        lblDefaultFilePathNewPC.Visible = show
        txtDefaultFilePathNewPC.Visible = show
        cmdDefaultFilePathNewPC.Visible = show
    End Sub

    ''' <summary>
    ''' Bygger upp settings för tx.da silhuett / trio panorama
    ''' </summary>
    Private Sub PrepareTrioSettings(modifyDesign As Boolean)
        ' Widens the fields and masks tIpAddress, which holds the password for systems 26 and 31
        ' in UpdateXRayLink, and moves it up to the format row. The other branch restores the
        ' sizes also used when the output-folder layout is turned off.
        If modifyDesign Then
            Dim width As Integer = 200
            tDB.Width = width
            tStation.Width = width
            tStation.MaxLength = 40
            tIpAddress.Width = width
            tIpAddress.PasswordChar = "*"c
            tIpAddress.Top = cboFormat.Top
        Else
            tDB.Width = 340
            tStation.Width = 129
            tStation.MaxLength = 20
            tIpAddress.Width = 129
            ' An empty string converts to the null character, which turns masking off.
            tIpAddress.PasswordChar = ""
            tIpAddress.Top = 106
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout switch as PrepareTrioSettings, but allows 50 characters in the station
    ''' field and leaves tDB alone.
    ''' </summary>
    Private Sub PrepareSectraSettings(modifyDesign As Boolean)
        If modifyDesign Then
            Dim width As Integer = 200
            tStation.Width = width
            tStation.MaxLength = 50
            tIpAddress.Width = width
            tIpAddress.PasswordChar = "*"c
            tIpAddress.Top = cboFormat.Top
        Else
            tStation.Width = 129
            tStation.MaxLength = 20
            tIpAddress.Width = 129
            tIpAddress.PasswordChar = ""
            tIpAddress.Top = 106
        End If
    End Sub

    ''' <summary>
    ''' Bygger upp settings för DentalEyeSupreme
    ''' </summary>
    Private Sub PrepareDentalEyeSettings(modifyDesign As Boolean)
        ' chkManualStart is visible only in the modified layout, which decides whether
        ' UpdateXRayLink saves its value. Its position and text are set in both branches.
        If modifyDesign Then
            chkPreview.Left = optMode.Item(1).Left
            chkPreview.Text = ProjectResources.CFGDGRTG_BackgroundChangeDentalEye_Text
            fraMode.Text = ProjectResources.CFGDGRTG_PatientChangeDentalEye_Text
        Else
            chkPreview.Left = 27
            chkPreview.Text = ProjectResources.CFGDGRTG_chkPreview_Text
            fraMode.Text = LoadResString(5535)
        End If
        chkManualStart.Top = 294
        chkManualStart.Visible = modifyDesign
        chkManualStart.Text = ProjectResources.CFGDGRTG_chkManualStartDentalEye_Text

    End Sub

    ''' <summary>
    ''' This is the reverse of the "LOGIN" flag written for systems 10 and 26; any other stored
    ''' value, including an empty one, unticks the box.
    ''' </summary>
    Private Sub SetChkLogin(loginText As String)
        If loginText = "LOGIN" Then
            chkLogin.Checked = True
        Else
            chkLogin.Checked = False
        End If
    End Sub


#Region "Password Encryption"

    ''' <summary>
    ''' An empty or missing value returns an empty string without decrypting. Otherwise the value
    ''' must have been produced by EncryptPassword with the same _opusChryptoKey.
    ''' </summary>
    Private Function DecryptPassword(encryptedPassword As String) As String
        If String.IsNullOrEmpty(encryptedPassword) Then
            Return ""
        Else
            Return Blowfish.Decrypt(_opusChryptoKey, encryptedPassword)
        End If
    End Function

    ''' <summary>
    ''' Called for every save of systems 26 and 31, including an empty password box.
    ''' </summary>
    Private Function EncryptPassword(password As String) As String
        Return Blowfish.Encrypt(_opusChryptoKey, password)
    End Function

#End Region


    ''' <summary>
    ''' Fills in the fixed default path without checking that the file exists.
    ''' </summary>
    Private Sub cmdDefaultFilePathNewPC_Click(sender As Object, e As EventArgs) Handles cmdDefaultFilePathNewPC.Click
        'Som standard placering använd "C:\Program Files\Planmeca\Romexis\pmbridge\Program\PmBridge.dll"
        Dim defaultLocation As String = "C:\Program Files\Planmeca\Romexis\pmbridge\Program\PmBridge.dll"
        txtDefaultFilePathNewPC.Text = defaultLocation
    End Sub

End Class
