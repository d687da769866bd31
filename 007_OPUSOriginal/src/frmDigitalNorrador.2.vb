Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.Crypto
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports System.Text
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmDigitalNorrador
	Inherits OPUS.UI.General.frmBase
	
    ''' <summary>
    ''' Turned off briefly while a patient ID option is being reverted, so the revert does not ask
    ''' again.
    ''' </summary>
    Private _showPatientIdChangeWarning As Boolean

    Private Const _opusChryptoKey As String = "YOUR_CRYPTO_KEY"

	Friend WithEvents _optPasID_0 As OPUS.UI.General.OpusRadioButton

	Private Sub UpdateDefaultCombo()
		Dim defaultITEMDATA As Integer
		Dim intIdx As Integer
		
		' Default valg (valgt av bruker)
		If cboDefault.Items.Count > 0 Then
			defaultITEMDATA = VB6.GetItemData(cboDefault, cboDefault.SelectedIndex)
		End If
		
		' Sette opp default liste
		FillDefaultCombo()
		' Velg en af DE som er MULIG å velge
		intIdx = controlFindInCombo(cboDefault, defaultITEMDATA, True, 0)
		' Index 0 is "Ingen", so finding the old default at 0 is handled like not finding it. The
		' old default survives only if its system is still checked.
		If intIdx > 0 Then
			cboDefault.SelectedIndex = intIdx
		Else
			'Hvis kun dialogue default (=Ingen) + en aktivert system er valgt,
			'er dialouge default alltid lik den aktiverte, da har vi bare en mulighet: den aktiverte
			If cboDefault.Items.Count > 1 Then
				' When the old default is gone, the first checked system becomes the default if
				' there is one.
				cboDefault.SelectedIndex = 1
			Else
				cboDefault.SelectedIndex = 0
			End If
		End If
	End Sub
	
	Private Sub FillDefaultCombo()
		Dim intSystemCounter As Integer

        ' Remove all items - including default
        cboDefault.Items.Clear()

        ' Add the standard default value
        cboDefault.Items.Insert(0, New VB6.ListBoxItem("Ingen", 0))

        ' Systems are numbered 1 to 31, the same indices used by chkSystem and GlbXRayLink.
        ' ItemData 0 is reserved for "Ingen".
        For intSystemCounter = 1 To 31

            If Not ExcludedXraySystems.Contains(intSystemCounter) AndAlso chkSystem(intSystemCounter).CheckState = CheckState.Checked Then

                ' Only one item per imaging system
                cboDefault.Items.Add(New VB6.ListBoxItem(chkSystem(intSystemCounter).Text, intSystemCounter))
            End If

        Next intSystemCounter
    End Sub

	''' <summary>
	''' Writes the visible tab's controls into GlbXRayLink(idx). Index 0 and excluded systems are
	''' left untouched.
	''' </summary>
	Private Sub UpdateXRayLink(ByRef idx As Integer)
		'Lagrer job til XRayLink parameteren til XRaySettings-arrayen i minne
		'For at ingenting ødelegges
		
		'Trenger bare å gjøre dette hvis tabben er for et Imaging-system (idx~0)
		If (idx <> 0) Then
            If Not ExcludedXraySystems.Contains(idx) Then
                chkLogin.Visible = False

                With GlbXRayLink(idx)
                    Select Case chkSystem(idx).CheckState
                        Case CheckState.Checked
                            .Enabled = "True"
                        Case Else
                            .Enabled = ""
                    End Select

                    Dim baggageTag As Integer
                    baggageTag = idx

                    .Cmd = tCmd.Text    'Variable command line
                    .DB = tDB.Text  'default directori
                    If chkManualStart.Visible Then
                        .ManualStart = chkManualStart.Checked
                    Else
                        .ManualStart = False
                    End If

                    If cboFormat.SelectedIndex > -1 Then
                        .ImgFormat = XRayLinkFormatName(cboFormat.SelectedIndex)    'Format based on option buttons
                    Else
                        .ImgFormat = ""
                    End If
                    If (idx = 10) Then 'Hvis iMagic
                        If chkLogin.Checked Then
                            .Stn = "LOGIN"
                        Else
                            .Stn = ""
                        End If
                    Else
                        .Stn = tStation.Text
                    End If
                    ' For system 14 this overwrites the tStation value assigned just above, so
                    ' this check must stay after the idx = 10 block.
                    If (idx = 14) Then 'Hvis Axium, legg inn avkrysningsboks status som Enhanced Security-verdi
                        If chkLogin.Checked Then
                            .Stn = "EnhancedSecurity"
                        Else
                            .Stn = ""
                        End If
                    End If

                    ' For this system tDB holds the user name and tIpAddress holds the password,
                    ' which is stored encrypted.
                    If (idx = 26) Then 'Hvis Midmark, Windows-pålogging
                        If chkLogin.Checked Then
                            .ID = "LOGIN"
                        Else
                            .ID = ""
                        End If
                        .DB = "" 'OPP-3280 we don't need  DB value any more for Midmark
                        .Username = tDB.Text
                        .Password = EncryptPassword(tIpAddress.Text)
                    End If

                    If (idx = 31) Then
                        .DB = ""
                        .Username = tDB.Text
                        .Password = EncryptPassword(tIpAddress.Text)
                        .ADLogin = (chkLogin.CheckState = CheckState.Checked)
                    End If

                    ' When a frame is hidden, ID or Mode keeps its previous value. For system 26 a
                    ' visible frmPasID overwrites the "LOGIN" set above.
                    If frmPasID.Visible Then
                        Select Case True
                            Case optPasID(0).Checked
                                .ID = XRayLinkIDName(0)
                            Case optPasID(1).Checked
                                .ID = XRayLinkIDName(1)
                                ' Century and Hyphen are updated only when option 1 is chosen.
                                ' Option 0 leaves their stored values unchanged.
                                If chkCentury.CheckState = CheckState.Checked Then
                                    .Century = "True"
                                Else
                                    .Century = ""
                                End If
                                .Hyphen = (chkHyphen.CheckState = CheckState.Checked)
                        End Select
                    End If

                    If fraMode.Visible Then
                        Select Case True
                            Case optMode(0).Checked
                                .Mode = XRayLinkModeName(0)
                            Case optMode(1).Checked
                                If chkPreview.CheckState = CheckState.Unchecked Then
                                    .Mode = XRayLinkModeName(1)
                                Else
                                    Dim idxPreview As Integer = 2
                                    ' Preview normally maps to mode name 2, but system 8 uses mode
                                    ' name 3.
                                    If idx = 8 Then idxPreview = 3
                                    .Mode = XRayLinkModeName(idxPreview)
                                End If
                        End Select
                    End If
                End With
            End If

        End If
			
	End Sub
	
	'kopier XRay-settings til utvalgte rader i data-tabellen
    Private Sub cmdCopyTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyTo.Click
        Dim frm As OPUS.UI.General.frmPrintSettingSelectComputers
        Dim cnt As Integer
        Dim fromComputer As Integer
        Dim computerId As Integer
        Dim sRetMsg As String

        ' The copy reads rows from the XRaySettings table, not from this form's fields.
        Save()

        ' Any answer other than No continues with the copy.
        If UI.General.UserMessage.ShowQuestion(ProjectResources.CFGDGRTG_CopyTo_AllSettingsWillBeDeleted) <> System.Windows.Forms.DialogResult.No Then

            frm = New OPUS.UI.General.frmPrintSettingSelectComputers(OPUS.UI.General.eMoveFromTo.To, OPUS.UI.General.eCaller.XRayLink)

            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If frm.SelectedCompIds.Count > 0 Then
                    cnt = 0
                    fromComputer = OpusGlobal.Instance().ActiveComputer.ComputerID
                    ' Only rows for this user, or rows with no user when this is Nothing, are
                    ' copied.
                    Dim fromUser As Integer? = GetCurrentXraySettingsUserID()

                    For Each computerId In frm.SelectedCompIds
                        CopyXRaySettingsTo(fromComputer, computerId, fromUser)
                        ' The source computer is skipped by CopyXRaySettingsTo, so it is not
                        ' counted.
                        If fromComputer <> computerId Then cnt += 1
                    Next

                    sRetMsg = ProjectResources.CFGDGRTG_CopyTo_Completed
                    ' "%1" in the resource text is replaced with the number of target computers,
                    ' e.g. 3.
                    sRetMsg = sRetMsg.Replace("%1", cnt.ToString)
                    UI.General.UserMessage.ShowInformation(Me, sRetMsg)

                Else
                    UI.General.UserMessage.ShowInformation(Me, ProjectResources.cmdCopyTo_NoComputer)
                End If
            End If
        End If

    End Sub

    'kopierer XRay-settings til nåværende hukommelse fra valgt maskin
    Private Sub cmdCopyFrom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyFrom.Click
        Dim frm As OPUS.UI.General.frmPrintSettingSelectComputers
        Dim toComputer As Integer
        Dim fromComputer As Integer

        Save()

        frm = New OPUS.UI.General.frmPrintSettingSelectComputers(OPUS.UI.General.eMoveFromTo.From, OPUS.UI.General.eCaller.XRayLink)

        If frm.ShowDialog = DialogResult.OK Then

            If frm.SelectedCompIds.Count > 0 Then

                toComputer = OpusGlobal.Instance.ActiveComputer.ComputerID
                ' Only the first selected computer is used as the source.
                fromComputer = frm.SelectedCompIds(0)
                ' Nothing copies only the rows that have no User_ID.
                CopyXRaySettingsTo(fromComputer, toComputer, Nothing)

                'Reset
                If fromComputer <> toComputer Then
                    ' Clearing SettingDS makes InitTabs reload the copied settings. Nothing is
                    ' reloaded when the source is this computer.
                    SettingDS = Nothing
                    InitTabs()
                    UI.General.UserMessage.ShowInformation(Me, ProjectResources.CFGDGRTG_CopyFrom_Completed)
                End If

            Else
                UI.General.UserMessage.ShowInformation(Me, ProjectResources.cmdCopyFrom_NoComputer)
            End If
        End If
    End Sub

    Private Sub CopyXRaySettingsTo(ByVal fromComputer As Integer, ByVal toComputer As Integer, ByVal fromUser As Integer?)
        ' Without this exit, the DELETE below would remove the source rows before they are copied.
        If fromComputer = toComputer Then
            Exit Sub
        End If

        Dim sql As New StringBuilder()
        sql.Append(" " & vbCrLf)
        ' Every row for the target computer is deleted, including rows that belong to users.
        sql.Append("DELETE XRaySettings " & vbCrLf)
        sql.AppendLine("WHERE  Computer_ID = @To ")

        'Insert-new-copy-of-Settings
        sql.Append(" " & vbCrLf)
        sql.Append("INSERT INTO XRaySettings " & vbCrLf)
        sql.Append("            (User_ID, " & vbCrLf)
        sql.Append("             Computer_ID, " & vbCrLf)
        sql.Append("             XRayType, " & vbCrLf)
        sql.Append("             Name, " & vbCrLf)
        sql.Append("             [Enabled], " & vbCrLf)
        sql.Append("             Cmd, " & vbCrLf)
        sql.Append("             DB, " & vbCrLf)
        sql.Append("             ImgFormat, " & vbCrLf)
        sql.Append("             ID, " & vbCrLf)
        sql.Append("             Mode, " & vbCrLf)
        sql.Append("             Stn, " & vbCrLf)
        sql.Append("             Century, " & vbCrLf)
        sql.Append("             ManualStart, " & vbCrLf)
        sql.Append("             Username, " & vbCrLf)
        sql.Append("             Password, " & vbCrLf)
        sql.Append("             Hyphen, " & vbCrLf)
        sql.Append("             PwdMigrated, " & vbCrLf)
        sql.Append("             ADLogin) " & vbCrLf)
        ' Copies are always written with a NULL User_ID, so they become computer-level settings on
        ' the target.
        sql.Append("SELECT NULL, " & vbCrLf)
        sql.Append("       @To, " & vbCrLf)
        sql.Append("       XRayType, " & vbCrLf)
        sql.Append("       Name, " & vbCrLf)
        sql.Append("       [Enabled], " & vbCrLf)
        sql.Append("       Cmd, " & vbCrLf)
        sql.Append("       DB, " & vbCrLf)
        sql.Append("       ImgFormat, " & vbCrLf)
        sql.Append("       ID, " & vbCrLf)
        sql.Append("       Mode, " & vbCrLf)
        sql.Append("       Stn, " & vbCrLf)
        sql.Append("       Century, " & vbCrLf)
        sql.Append("       ManualStart, " & vbCrLf)
        sql.Append("       Username, " & vbCrLf)
        sql.Append("       Password, " & vbCrLf)
        sql.Append("       Hyphen, " & vbCrLf)
        sql.Append("       PwdMigrated, " & vbCrLf)
        sql.Append("       ADLogin " & vbCrLf)
        sql.Append("FROM   XRaySettings " & vbCrLf)
        sql.Append("WHERE  Computer_ID = @From " & vbCrLf)

        ' "User_ID = NULL" never matches in SQL, so a missing user needs IS NULL.
        If Not fromUser.HasValue Then
            sql.AppendLine("AND User_ID IS NULL ")
        Else
            sql.AppendLine("AND User_ID = @UserID")
        End If

        Dim sqlParameters As New List(Of SqlParameter)
        sqlParameters.Add(New SqlParameter("@From", fromComputer))
        sqlParameters.Add(New SqlParameter("@To", toComputer))

        If fromUser.HasValue Then
            sqlParameters.Add(New SqlParameter("@UserID", fromUser))
        End If

        ' The DELETE and the INSERT are sent together as one batch.
        DatabaseFactory.ExecuteNonQuery(sql.ToString, Nothing, sqlParameters, 30)
    End Sub

    ' If user changes pasId setting on IKA or Vix from no check to check or reverse, an extra information message will appear.
    Private Sub _optPasID_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = TabStrip.SelectedIndex
        If _showPatientIdChangeWarning Then
            If _optPasID_0.Checked Then
                ' Only the tab at index 5 asks for confirmation from these handlers, and only when
                ' the option is switched on.
                If index = 5 Then
                    ConfirmPatientIdChange(index, _optPasID_1)
                End If
            End If
        End If
	End Sub
	
    Private Sub _optPasID_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = TabStrip.SelectedIndex
        If _showPatientIdChangeWarning Then
            If _optPasID_1.Checked Then
                If index = 5 Then
                    ConfirmPatientIdChange(index, _optPasID_0)
                End If
            End If
        End If
	End Sub

	Private Overloads Sub ConfirmPatientIdChange(ByVal index As Integer, ByVal revertToButton As UI.General.OpusRadioButton)
        ' No prompts until the form has finished loading, because filling the controls also fires
        ' CheckedChanged.
        If m_bLoaded Then
            Dim proceed As Boolean = True
            If index = 5 Then
                proceed = UI.General.UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.CFGDGRTG_PatientIdChangeWarningVixWin) = Global.System.Windows.Forms.DialogResult.OK
            ElseIf index = 3 Then
                ' This branch only warns and leaves proceed True, so the code is still required.
                UI.General.UserMessage.ShowWarning(ProjectResources.CFGDGRTG_WarningSidexisUniqueID)
            Else
                proceed = UI.General.UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.CFGDGRTG_PatientIdChangeWarning) = Global.System.Windows.Forms.DialogResult.OK
            End If

            ' Even after OK, the change stands only if today's code is entered correctly.
            If Not proceed OrElse Not IsTodaysCodeVerified() Then
				'Cancelled or verification failed. Revert check selection.
                _showPatientIdChangeWarning = False
                revertToButton.Checked = True
                _showPatientIdChangeWarning = True
            End If

        End If
    End Sub

	Private Function IsTodaysCodeVerified() As Boolean
        ' The expected answer is pubCID times 2 times today's OLE Automation day number, so it
        ' changes every day. For example, with pubCID 100 the prompt shows 200 and the answer is
        ' 200 times that day number. A blank or non-numeric entry gives Val = 0 and fails unless
        ' pubCID is 0.
        If Val(InputBox(LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & CStr(Val(CStr(pubCID)) * 2), "", "")) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
            Return True
        Else
            Return False
        End If
	End Function

    ''' <summary>
    ''' Facad reuses tStation and cmdIpAddress for an output folder and moves them up. The else
    ''' branch puts position, width and length back but does not hide the controls.
    ''' </summary>
    Private Sub FacadOutputMapSetting(ByVal showExtraFacad As Boolean)

        If showExtraFacad Then

            Me.lStation.Text = ProjectResources.CFGDGRTG_FacadOutputFolder
            Me.lStation.Visible = True
            Me.tStation.Visible = True
            Me.cmdIpAddress.Visible = True

            Me.lStation.Top = 66
            Me.tStation.Top = 62
            Me.tStation.Width = 340
            Me.tStation.MaxLength = 0
            Me.tStation.BringToFront()

            Me.cmdIpAddress.Top = 62
            Me.cmdIpAddress.Left = 471

            Me._isFacad = True
        Else
            Me.lStation.Text = LoadResString(5529)
            Me.lStation.Top = 89
            Me.tStation.Top = 85
            Me.tStation.Width = 129
            Me.tStation.MaxLength = 20
            Me.cmdIpAddress.Top = 106
            Me.cmdIpAddress.Left = 260
            Me._isFacad = False
        End If
    End Sub

    Private Sub DefaulFilepathNewPC(ByVal show As Boolean)
        Me.lblDefaultFilePathNewPC.Visible = show
        Me.txtDefaultFilePathNewPC.Visible = show
        Me.cmdDefaultFilePathNewPC.Visible = show
    End Sub

    ''' <summary>
    ''' Each modifyDesign branch undoes the other, so any change to one needs a matching change in
    ''' the other.
    ''' </summary>
    Private Sub PrepareTrioSettings(ByVal modifyDesign As Boolean)
        'Bredere objecter for lange tekstobjecter i Trio-panelet grunnet diverse stier og verter i konfiguarsjoner 081218
        'Maxlenght for tStation Trio = 40  (har ikke funnet angitt hva den er i Trio)

        If modifyDesign Then
            Dim trioWidth As Integer = 200

            Me.tDB.Width = trioWidth
            Me.tStation.Width = trioWidth

            Me.tStation.MaxLength = 40
            Me.tIpAddress.Width = trioWidth
            ' Masks the password field. Chr(0) in the else branch removes the mask again.
            Me.tIpAddress.PasswordChar = "*"
            Me.tIpAddress.Top = Me.cboFormat.Top
        Else
            Me.tDB.Width = 340

            Me.tStation.Width = 129
            Me.tStation.MaxLength = 20
            Me.tIpAddress.Width = 129
            Me.tIpAddress.PasswordChar = Chr(0)
            Me.tIpAddress.Top = 106
        End If
    End Sub

    Private Sub PrepareSectraSettings(ByVal modifyDesign As Boolean)

        If modifyDesign Then
            Dim Length As Integer = 200

            Me.tStation.Width = Length

            Me.tStation.MaxLength = 50
            Me.tIpAddress.Width = Length
            Me.tIpAddress.PasswordChar = "*"
            Me.tIpAddress.Top = Me.cboFormat.Top

        Else

            Me.tStation.Width = 129
            Me.tStation.MaxLength = 20
            Me.tIpAddress.Width = 129
            Me.tIpAddress.PasswordChar = Chr(0)
            Me.tIpAddress.Top = 106
        End If

    End Sub


    Private Sub PrepareDentalEyeSettings(ByVal modifyDesign As Boolean)
        If modifyDesign Then
            Me.chkPreview.Left = Me.optMode(1).Left
            Me.chkPreview.Text = ProjectResources.CFGDGRTG_BackgroundChangeDentalEye_Text
            Me.fraMode.Text = ProjectResources.CFGDGRTG_PatientChangeDentalEye_Text
        Else
            Me.chkPreview.Left = 27
            Me.chkPreview.Text = ProjectResources.CFGDGRTG_chkPreview_Text
            Me.fraMode.Text = LoadResString(5535)
        End If

        ' The manual start check box is shown only for DentalEye. UpdateXRayLink stores False
        ' whenever it is hidden.
        Me.chkManualStart.Top = 294
        Me.chkManualStart.Visible = modifyDesign
        Me.chkManualStart.Text = ProjectResources.CFGDGRTG_chkManualStartDentalEye_Text

    End Sub

    Private Sub SetChkLogin(ByVal loginText As String)
        ' Only the exact text "LOGIN" checks the box. Any other value clears it.
        If loginText = "LOGIN" Then
            Me.chkLogin.Checked = True
        Else
            Me.chkLogin.Checked = False
        End If
    End Sub


    Private Function DecryptPassword(ByVal encryptedPassword As String) As String
        ' A null or empty stored password gives an empty string without calling Blowfish.
        If String.IsNullOrEmpty(encryptedPassword) Then Return ""

        Return Blowfish.Decrypt(_opusChryptoKey, encryptedPassword)
    End Function

    Private Function EncryptPassword(ByVal password As String) As String
        ' Unlike DecryptPassword, an empty password is passed straight to Blowfish.
        Return Blowfish.Encrypt(_opusChryptoKey, password)
    End Function

    Private Sub cmdDefaultFilePathNewPC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultFilePathNewPC.Click
        ' Fills in a fixed default DLL path, which the user can still edit.
        txtDefaultFilePathNewPC.Text = "C:\Program Files\Planmeca\Romexis\pmbridge\Program\PmBridge.dll"
    End Sub

End Class
