' Left out (frm* and the *.Competing.vb name): the older copies of frmDigitalNorrador's members (handlers without Handles, no Sidexis setting; handlers without Handles, eCaller.XRayLink); the newer copies in frmDigitalNorrador.LoadAndSave.vb and .XRayLink.vb build (Handles clauses, the Sidexis unique-id setting read before InitTabs), as do .Constructor.vb's _isFacad and _opusChryptoKey. SetPermission's newer copy (the Kassakompis permission, .LoadAndSave.vb) builds; the older one (Clinic, Write) waits here too.
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Main
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmDigitalNorrador
	''' <summary>
	''' Set only by FacadOutputMapSetting. cmdIpAddress_Click reads it to choose between a folder
	''' picker for tStation and the host picker for tStation and tIpAddress.
	''' </summary>
	Private _isFacad As Boolean
    ''' <summary>
    ''' Shared key for EncryptPassword and DecryptPassword. Changing it leaves passwords already
    ''' stored in GlbXRayLink unreadable through DecryptPassword.
    ''' </summary>
    Private Const _opusChryptoKey As String = "YOUR_CRYPTO_KEY"
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Close()
	End Sub
	''' <summary>
	''' Moves the tab strip to the system chosen as default. Entry 0 of cboDefault is "Ingen" with
	''' item data 0 and maps to the first tab; every other entry carries its system number.
	''' </summary>
	Private Sub cboDefault_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim idx As Integer
		Dim System As Integer

		' Skipped until InitTabs has finished, so filling the combo during setup neither changes
		' m_lDefaultSystem nor jumps between tabs.
		If m_bLoaded = False Then Exit Sub

		m_lDefaultSystem = GetItemData(cboDefault, cboDefault.SelectedIndex)

		If cboDefault.SelectedIndex > 0 Then
			System = GetItemData(cboDefault, cboDefault.SelectedIndex)
			idx = CInt(GetIndexCorrection(System))
			' Tab position is system minus correction minus 1. For example, system 4 gives tab 3,
			' and system 31 gives 31 - 2 - 1 = 28.
			TabStrip.SelectedTab = TabStrip.TabPages(System - idx - 1)
		Else
			TabStrip.SelectedTab = TabStrip.TabPages(0)
		End If

	End Sub
	''' <summary>
	''' After a system checkbox is toggled, the default combo is rebuilt so it lists only checked
	''' systems, and the tab of that system is shown.
	''' </summary>
	Private Sub chkSystem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim system As Integer
		Dim idx As Integer

		If m_bLoaded = False Then Exit Sub

		UpdateDefaultCombo()
		If TabStrip.TabCount > 0 Then
			system = chkSystem.GetIndex(CType(eventSender, CheckBox))

			idx = CInt(GetIndexCorrection(system))

			' If that tab is already selected, assigning SelectedTab would not change the index,
			' so UpdateTab is called directly to refresh the fields. UpdateTab receives the tab
			' position plus 1 here, as in TabStrip_SelectedIndexChanged.
			If TabStrip.SelectedTab.ToString() = TabStrip.TabPages(system - idx - 1).ToString() Then
				UpdateTab(TabStrip.SelectedIndex + 1)
			Else
				TabStrip.SelectedTab = TabStrip.TabPages(system - idx - 1)
			End If
		End If

	End Sub
	''' <summary>
	''' Lets the user pick an existing executable for the command-line field. A cancelled dialog
	''' leaves tCmd unchanged.
	''' </summary>
	Private Sub cmdAppPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' On Error Resume Next

		CommonDialog1Open.Title = m_sExeDialogTitle
		CommonDialog1Open.Filter = m_sExeFilter
		CommonDialog1Open.FilterIndex = 0
		CommonDialog1Open.FileName = ""

		CommonDialog1Open.CheckFileExists = True
		CommonDialog1Open.CheckPathExists = True
		CommonDialog1Open.ShowReadOnly = False
		Dim result As System.Windows.Forms.DialogResult
		result = CommonDialog1Open.ShowDialog
		If result <> System.Windows.Forms.DialogResult.Cancel Then
			tCmd.Text = CommonDialog1Open.FileName
		End If

	End Sub
	Private Sub cmdDbPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' On Error Resume Next

		Select Case TabStrip.SelectedIndex
			' These tab positions take a folder in tDB. Every other tab takes an existing file
			' chosen through m_sDBFilter.
			Case 0, 5, 12, 15, 16, 18, 19, 20, 23
				Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

				If (result <> DialogResult.Cancel) Then
					tDB.Text = FolderBrowserDialog1.SelectedPath
				End If

			Case Else

				CommonDialog1Open.Title = m_sDBDialogTitle
				CommonDialog1Open.Filter = m_sDBFilter
				CommonDialog1Open.FilterIndex = 0
				CommonDialog1Open.FileName = ""

				CommonDialog1Open.CheckFileExists = True
				CommonDialog1Open.CheckPathExists = True
				CommonDialog1Open.ShowReadOnly = False

				Dim result As DialogResult = CommonDialog1Open.ShowDialog()

				If (result <> DialogResult.Cancel) Then
					tDB.Text = CommonDialog1Open.FileName
				End If
		End Select

	End Sub
	''' <summary>
	''' With the output-folder layout from FacadOutputMapSetting, tStation takes a folder. Otherwise
	''' frmGetHost returns a host name and IP through GLBString and GLBString2.
	''' </summary>
	Private Sub cmdIpAddress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If _isFacad Then

			Dim result As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()

			If (result <> DialogResult.Cancel) Then
				tStation.Text = FolderBrowserDialog1.SelectedPath
			End If

		Else
			Dim frmSelHost As OPUS.Original.frmGetHost = New OPUS.Original.frmGetHost
			Dim sPreservedHost As String = GLBString
			Dim sPreservedIp As String = GLBString2

			' The globals are cleared so that only values set by the dialog are copied. A
			' cancelled dialog leaves both fields as they were, and the caller's previous global
			' values are restored afterwards.
			GLBString = ""
			GLBString2 = ""

			Call frmSelHost.ShowDialog()

			If GLBString <> "" Then tStation.Text = GLBString
			If GLBString2 <> "" Then tIpAddress.Text = GLBString2

			GLBString = sPreservedHost
			GLBString2 = sPreservedIp
		End If
	End Sub
	''' <summary>
	''' Order matters: Translate sets the default texts, SetPermission marks the copy buttons, and
	''' InitTabs loads the settings and finally sets m_bLoaded.
	''' </summary>
	Private Sub frmDigitalNorrador_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Translate()
		SetPermission()
		InitTabs()
	End Sub
	''' <summary>
	''' Loads the in-memory GlbXRayLink table and projects it onto the form. Slot 0 holds the
	''' default system's name, and slots 1 to 31 hold the systems not in ExcludedXraySystems.
	''' </summary>
	Private Sub InitTabs()
		LoadGlbXRayLinks()
		m_lDefaultSystem = XRayLinkIndex(GlbXRayLink(0).Name)
		tCustomLinkName.Text = GlbXRayLinkCustom
		tIpAddress.Text = GlbXRayLinkIP

		Dim iSystem As Integer
		For iSystem = 1 To 31
			If Not ExcludedXraySystems.Contains(iSystem) Then
				If GlbXRayLink(iSystem).Enabled = "True" Then
					chkSystem(iSystem).CheckState = CheckState.Checked
				Else
					chkSystem(iSystem).CheckState = CheckState.Unchecked
				End If
			End If
		Next iSystem

		UpdateDefaultCombo()

		' Selects the combo entry whose item data equals the stored default system. If the stored
		' default is no longer checked, the combo keeps the selection UpdateDefaultCombo just
		' made.
		cboDefault.SelectedIndex = CInt(controlFindInCombo(cboDefault, m_lDefaultSystem, True, -1))

		Dim System As Integer = GetItemData(cboDefault, cboDefault.SelectedIndex)
		Dim idx As Integer = CInt(GetIndexCorrection(System))
		If cboDefault.SelectedIndex = 0 Then
			TabStrip.SelectedTab = TabStrip.TabPages(0)
		Else
			TabStrip.SelectedTab = TabStrip.TabPages(System - idx - 1)
		End If

		txtDefaultFilePathNewPC.Text = PmBridgePathNewPC

		UpdateTab(System)

		' Set last, so the change handlers that fire while the checkboxes and combo are being
		' filled all return early.
		m_bLoaded = True
	End Sub
	''' <summary>
	''' Maps a system number to the amount subtracted before the minus 1 when finding its tab. Only
	''' system 31 is shifted, by 2.
	''' </summary>
	Private Function GetIndexCorrection(ByVal index As Integer)
		If index = 31 Then
			Return 2
		Else
			Return 0
		End If
	End Function
	''' <summary>
	''' Inverse of GetIndexCorrection for a tab position plus 1. Tab 28 gives 29, and 29 + 2 = 31,
	''' so OKPB_Click stores the page under system 31.
	''' </summary>
	Private Function GetIndexCorrectionReversed(ByVal index As Integer)
		If index + 2 = 31 Then
			Return 2
		Else
			Return 0
		End If
	End Function
	''' <summary>
	''' Copies the visible tab's fields into GlbXRayLink before Save writes the whole table. Without
	''' this step, edits on the current tab would be lost. The yes/no answer decides whether
	''' RefreshXRaySettingsAfterUserSave applies the settings to all users.
	''' </summary>
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim idx As Integer
		Dim system As Integer

		system = TabStrip.SelectedIndex + 1
		idx = GetIndexCorrectionReversed(system)

		UpdateXRayLink(system + idx)
		RefreshXRaySettingsAfterUserSave(UserMessage.ShowQuestion(Me, ProjectResources.CFGDGRTG_SettingsApplyForAllUsers) = Windows.Forms.DialogResult.Yes)
		Save()
		Me.Close()
	End Sub
	''' <summary>
	''' Writes the table and the default system, then reloads GlbXRayLinks so memory matches what
	''' was stored. The custom link name, IP and new-PC path are kept in their globals afterwards.
	''' </summary>
	Private Sub Save()
		SaveGlbXRayLinks(0, Nothing)

		SaveDefaultXRayLink(m_lDefaultSystem)

		LoadGlbXRayLinks()

		GlbXRayLinkCustom = tCustomLinkName.Text

		GlbXRayLinkIP = tIpAddress.Text

		PmBridgePathNewPC = txtDefaultFilePathNewPC.Text
	End Sub
	''' <summary>
	''' Resets the settings panel to a blank state, with every optional control hidden, texts
	''' cleared, first radio options checked and the wide folder layout undone. A tab can then show
	''' only the controls its system needs.
	''' </summary>
	Private Sub MakeInvisible(ByVal idx As Integer)
		Translate()
		frmPasID.Visible = False
		fraMode.Visible = False
		lbl.Visible = False
		lCmd.Visible = False
		tCmd.Visible = False
		lDB.Visible = False
		tDB.Visible = False
		lFormat.Visible = False
		cboFormat.Visible = False
		cmdAppPath.Visible = False
		cmdDbPath.Visible = False
		lStation.Visible = False
		tStation.Visible = False

		tCmd.Text = ""
		tDB.Text = ""
		tStation.Text = ""
		cboFormat.SelectedIndex = -1
		optPasID(0).Checked = True
		optMode(0).Checked = True
		cboFormat.Items.Clear()

		linePreview1.Visible = False
		linePreview2.Visible = False
		chkPreview.Visible = False
		lIpAddress.Visible = False
		tIpAddress.Visible = False
		cmdIpAddress.Visible = False
		chkCentury.Visible = False
		chkCentury.Checked = False
		chkHyphen.Visible = False
		chkHyphen.Checked = False
		_optPasID_1.Enabled = True
		' Restores the station label, sizes and positions, and clears _isFacad, so cmdIpAddress
		' goes back to the host picker.
		FacadOutputMapSetting(False)
		DefaulFilepathNewPC(False)
	End Sub
	Private Sub Translate()
		' On Error Resume Next

		Me.Text = LoadResString(5521)
		AvbrytPB.Text = LoadResString(2)
		OKPB.Text = LoadResString(3)
		frmPasID.Text = LoadResString(5523)
		optPasID(1).Text = LoadResString(5524)
		optPasID(0).Text = LoadResString(5525)
		lDB.Text = LoadResString(5526)
		lCmd.Text = LoadResString(5527)
		lFormat.Text = LoadResString(5528)
		lStation.Text = LoadResString(5529)
		fraMode.Text = LoadResString(5535)
		optMode(0).Text = LoadResString(5536)
		optMode(1).Text = LoadResString(5537)
		fraDefault.Text = LoadResString(5538)
		fraSelect.Text = LoadResString(5539)
		fraSettings.Text = LoadResString(5540)
		chkCentury.Text = LoadResString(5543)
		chkHyphen.Text = ProjectResources.CFGDGRTG_chkHyphen
		chkPreview.Text = ProjectResources.CFGDGRTG_chkPreview_Text
		chkLogin.Text = ProjectResources.CFGDGRTG_chkLogin_Text
		cmdCopyFrom.Text = ProjectResources.cmdCopyFrom_Text
		cmdCopyTo.Text = ProjectResources.cmdCopyTo_Text
		lblDefaultFilePathNewPC.Text = ProjectResources.CFGDGRTG_lblDefaultFilePathNewPC
	End Sub
	Private Sub TabStrip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim system As Integer = TabStrip.SelectedIndex() + 1
		UpdateTab(system)
	End Sub
	''' <summary>
	''' Rebuilds cboDefault from the checked systems while trying to keep the user's current choice,
	''' found by item data and not by position.
	''' </summary>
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
		' Position 0 is "Ingen", so any result of 0 or below means the previous choice is no
		' longer offered. The first checked system is then taken if one exists; otherwise "Ingen"
		' is selected.
		If intIdx > 0 Then
			cboDefault.SelectedIndex = intIdx
		Else
			'Hvis kun dialogue default (=Ingen) + en aktivert system er valgt,
			'er dialouge default alltid lik den aktiverte, da har vi bare en mulighet: den aktiverte
			If cboDefault.Items.Count > 1 Then
				cboDefault.SelectedIndex = 1
			Else
				cboDefault.SelectedIndex = 0
			End If
		End If
	End Sub
	''' <summary>
	''' Lists "Ingen" (item data 0) and then each checked, non-excluded system from 1 to 31 in
	''' ascending order, each with its system number as item data.
	''' </summary>
	Private Sub FillDefaultCombo()
		Dim intSystemCounter As Integer

        ' Remove all items - including default
        cboDefault.Items.Clear()

        ' Add the standard default value
        cboDefault.Items.Insert(0, New VB6.ListBoxItem("Ingen", 0))

        For intSystemCounter = 1 To 31

            If Not ExcludedXraySystems.Contains(intSystemCounter) AndAlso chkSystem(intSystemCounter).CheckState = CheckState.Checked Then

                ' Only one item per imaging system
                cboDefault.Items.Add(New VB6.ListBoxItem(chkSystem(intSystemCounter).Text, intSystemCounter))
            End If

        Next intSystemCounter
    End Sub
	''' <summary>
	''' idx is a system number, 1 to 31. Writes only that system's entry. ID, Mode, Century and
	''' Hyphen are written only when their frames are visible, so values for options a system does
	''' not show stay as they were.
	''' </summary>
	Private Sub UpdateXRayLink(ByRef idx As Integer)
		'Lagrer job til XRayLink parameteren til XRaySettings-arrayen i minne
		'For at ingenting ødelegges
		
		'Trenger bare å gjøre dette hvis tabben er for et Imaging-system (idx~0)
		If (idx <> 0) Then
            If Not ExcludedXraySystems.Contains(idx) Then
                ' Hides chkLogin as a side effect. The tab that is shown next is left to decide
                ' whether it needs the checkbox again.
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
                    ' The manual-start box is shown only by PrepareDentalEyeSettings(True). On any
                    ' other layout the flag is stored as False.
                    If chkManualStart.Visible Then
                        .ManualStart = chkManualStart.Checked
                    Else
                        .ManualStart = False
                    End If

                    If cboFormat.SelectedIndex > -1 Then
                        ' The stored format is the name at the selected position of
                        ' XRayLinkFormatName, so the combo's order must match that list.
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
                        ' System 14 first takes tStation here and is overwritten just below by the
                        ' checkbox state.
                        .Stn = tStation.Text
                    End If
                    If (idx = 14) Then 'Hvis Axium, legg inn avkrysningsboks status som Enhanced Security-verdi
                        If chkLogin.Checked Then
                            .Stn = "EnhancedSecurity"
                        Else
                            .Stn = ""
                        End If
                    End If

                    ' For systems 26 and 31, tDB is read as a user name and tIpAddress as a
                    ' password, which is stored encrypted. DB is emptied for both.
                    If (idx = 26) Then 'Hvis Midmark, Windows-pålogging
                        If chkLogin.Checked Then
                            .ID = "LOGIN"
                        Else
                            .ID = ""
                        End If
                        ' ID set here can still be replaced by the patient-ID choice below if
                        ' frmPasID is visible.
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

                    If frmPasID.Visible Then
                        Select Case True
                            Case optPasID(0).Checked
                                .ID = XRayLinkIDName(0)
                            Case optPasID(1).Checked
                                .ID = XRayLinkIDName(1)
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
                                    ' With preview checked, the mode is entry 2 of
                                    ' XRayLinkModeName, or entry 3 for system 8.
                                    Dim idxPreview As Integer = 2
                                    If idx = 8 Then idxPreview = 3
                                    .Mode = XRayLinkModeName(idxPreview)
                                End If
                        End Select
                    End If
                End With
            End If

        End If
			
	End Sub
    ''' <summary>
    ''' Saves first so the copy reads the current settings from the database. Each selected
    ''' computer's rows are then replaced by this computer's rows for the current settings user, or
    ''' the user-less rows when that user is Nothing.
    ''' </summary>
    Private Sub cmdCopyTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyTo.Click
        Dim frm As OPUS.UI.General.frmPrintSettingSelectComputers
        Dim cnt As Integer
        Dim fromComputer As Integer
        Dim computerId As Integer
        Dim sRetMsg As String

        Save()

        If UI.General.UserMessage.ShowQuestion(ProjectResources.CFGDGRTG_CopyTo_AllSettingsWillBeDeleted) <> System.Windows.Forms.DialogResult.No Then

            frm = New OPUS.UI.General.frmPrintSettingSelectComputers(OPUS.UI.General.eMoveFromTo.To, OPUS.UI.General.eCaller.XRayLink)

            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If frm.SelectedCompIds.Count > 0 Then
                    cnt = 0
                    fromComputer = OpusGlobal.Instance().ActiveComputer.ComputerID
                    Dim fromUser As Integer? = GetCurrentXraySettingsUserID()

                    For Each computerId In frm.SelectedCompIds
                        CopyXRaySettingsTo(fromComputer, computerId, fromUser)
                        ' CopyXRaySettingsTo does nothing when the target is this computer, so
                        ' that target is not counted. For example, selecting this computer plus
                        ' two others reports 2.
                        If fromComputer <> computerId Then cnt += 1
                    Next

                    sRetMsg = ProjectResources.CFGDGRTG_CopyTo_Completed
                    sRetMsg = sRetMsg.Replace("%1", cnt.ToString)
                    UI.General.UserMessage.ShowInformation(Me, sRetMsg)

                Else
                    UI.General.UserMessage.ShowInformation(Me, ProjectResources.cmdCopyTo_NoComputer)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only the first selected computer is used as the source, and only its user-less rows are
    ''' copied onto this computer.
    ''' </summary>
    Private Sub cmdCopyFrom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyFrom.Click
        Dim frm As OPUS.UI.General.frmPrintSettingSelectComputers
        Dim toComputer As Integer
        Dim fromComputer As Integer

        Save()

        frm = New OPUS.UI.General.frmPrintSettingSelectComputers(OPUS.UI.General.eMoveFromTo.From, OPUS.UI.General.eCaller.XRayLink)

        If frm.ShowDialog = DialogResult.OK Then

            If frm.SelectedCompIds.Count > 0 Then

                toComputer = OpusGlobal.Instance.ActiveComputer.ComputerID
                fromComputer = frm.SelectedCompIds(0)
                CopyXRaySettingsTo(fromComputer, toComputer, Nothing)

                'Reset
                If fromComputer <> toComputer Then
                    ' Clearing SettingDS and calling InitTabs reloads the form from the copied
                    ' rows. Copying from this computer itself changes nothing, so no reload or
                    ' message follows.
                    SettingDS = Nothing
                    InitTabs()
                    UI.General.UserMessage.ShowInformation(Me, ProjectResources.CFGDGRTG_CopyFrom_Completed)
                End If

            Else
                UI.General.UserMessage.ShowInformation(Me, ProjectResources.cmdCopyFrom_NoComputer)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A single batch deletes every row of the target computer, for all users, and inserts copies
    ''' of the source rows matching the user condition. User_ID is always stored as NULL, so copied
    ''' settings become computer-wide.
    ''' </summary>
    Private Sub CopyXRaySettingsTo(ByVal fromComputer As Integer, ByVal toComputer As Integer, ByVal fromUser As Integer?)
        If fromComputer = toComputer Then
            Exit Sub
        End If

        Dim sql As New StringBuilder()
        sql.Append(" " & vbCrLf)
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

        ' A Nothing user selects the rows with NULL User_ID. The @UserID parameter is added only
        ' in the other case, which keeps the SQL and the parameter list in step.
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

        DatabaseFactory.ExecuteNonQuery(sql.ToString, Nothing, sqlParameters, 30)
    End Sub
    ''' <summary>
    ''' Reacts only on tab position 5 and only while _showPatientIdChangeWarning is set.
    ''' Confirmation is asked when the first patient-ID option becomes checked, and a refusal
    ''' reverts to the second option.
    ''' </summary>
    Private Sub _optPasID_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = TabStrip.SelectedIndex
        If _showPatientIdChangeWarning Then
            If _optPasID_0.Checked Then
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
	''' <summary>
	''' Does nothing before InitTabs has finished. For position 5 and for the general case, OK must
	''' be pressed. For position 3 only a warning is shown and proceed stays True, but the daily
	''' code is still required in every case.
	''' </summary>
	Private Overloads Sub ConfirmPatientIdChange(ByVal index As Integer, ByVal revertToButton As UI.General.OpusRadioButton)
        If m_bLoaded Then
            Dim proceed As Boolean = True
            If index = 5 Then
                proceed = UI.General.UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.CFGDGRTG_PatientIdChangeWarningVixWin) = Global.System.Windows.Forms.DialogResult.OK
            ElseIf index = 3 Then
                UI.General.UserMessage.ShowWarning(ProjectResources.CFGDGRTG_WarningSidexisUniqueID)
            Else
                proceed = UI.General.UserMessage.ShowWarningQuestionOKCancel(Me, ProjectResources.CFGDGRTG_PatientIdChangeWarning) = Global.System.Windows.Forms.DialogResult.OK
            End If

            If Not proceed OrElse Not IsTodaysCodeVerified() Then
				'Cancelled or verification failed. Revert check selection.
                _showPatientIdChangeWarning = False
                revertToButton.Checked = True
                _showPatientIdChangeWarning = True
            End If

        End If
    End Sub
	''' <summary>
	''' Shows pubCID times 2 as a prompt and accepts the input only when it equals that number times
	''' today's OLE Automation day number. For example, pubCID 5 shows 10 and expects 10 × D, where
	''' D is today's day number. Non-numeric input gives 0 through Val, which fails unless the
	''' product is 0.
	''' </summary>
	Private Function IsTodaysCodeVerified() As Boolean
        If Val(InputBox(LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & CStr(Val(CStr(pubCID)) * 2), "", "")) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
            Return True
        Else
            Return False
        End If
	End Function
    ''' <summary>
    ''' True switches the station field to a wide output-folder entry placed higher, with no length
    ''' limit (MaxLength 0). False restores the 20-character station field and the button's usual
    ''' place.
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
    ''' True widens the path and station fields, allows 40 characters in tStation, and turns
    ''' tIpAddress into a masked field on the format row. False restores the sizes that
    ''' MakeInvisible's layout expects.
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
            Me.tIpAddress.PasswordChar = "*"
            Me.tIpAddress.Top = Me.cboFormat.Top
        Else
            Me.tDB.Width = 340

            Me.tStation.Width = 129
            Me.tStation.MaxLength = 20
            Me.tIpAddress.Width = 129
            ' Chr(0) removes the masking, so tIpAddress shows plain text again on other tabs.
            Me.tIpAddress.PasswordChar = Chr(0)
            Me.tIpAddress.Top = 106
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as PrepareTrioSettings, with a 50-character station field. tDB is left at its
    ''' current width.
    ''' </summary>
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

        ' The manual-start box is always repositioned and relabelled, but shown only when
        ' modifyDesign is True. UpdateXRayLink relies on that visibility when storing ManualStart.
        Me.chkManualStart.Top = 294
        Me.chkManualStart.Visible = modifyDesign
        Me.chkManualStart.Text = ProjectResources.CFGDGRTG_chkManualStartDentalEye_Text

    End Sub
    ''' <summary>
    ''' Only the exact text "LOGIN", as written by UpdateXRayLink for systems 10 and 26, checks
    ''' chkLogin.
    ''' </summary>
    Private Sub SetChkLogin(ByVal loginText As String)
        If loginText = "LOGIN" Then
            Me.chkLogin.Checked = True
        Else
            Me.chkLogin.Checked = False
        End If
    End Sub
    Private Function DecryptPassword(ByVal encryptedPassword As String) As String
        ' An empty or missing stored password is returned as "" without calling Blowfish.Decrypt.
        If String.IsNullOrEmpty(encryptedPassword) Then Return ""

        Return Blowfish.Decrypt(_opusChryptoKey, encryptedPassword)
    End Function
    Private Function EncryptPassword(ByVal password As String) As String
        Return Blowfish.Encrypt(_opusChryptoKey, password)
    End Function
    ''' <summary>
    ''' Fills in a fixed default DLL path. The value reaches PmBridgePathNewPC only through Save.
    ''' </summary>
    Private Sub cmdDefaultFilePathNewPC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultFilePathNewPC.Click
        txtDefaultFilePathNewPC.Text = "C:\Program Files\Planmeca\Romexis\pmbridge\Program\PmBridge.dll"
    End Sub
	''' <summary>
	''' Both copy buttons are tied to write permission on the clinic entity through
	''' PermissionProvider.
	''' </summary>
	Private Sub SetPermission()
		With PermissionProvider
			.SetState(cmdCopyFrom, True)
			.SetEntity(cmdCopyFrom, Entity.Clinic)
			.SetPermission(cmdCopyFrom, Permission.Write)
			.SetState(cmdCopyTo, True)
			.SetEntity(cmdCopyTo, Entity.Clinic)
			.SetPermission(cmdCopyTo, Permission.Write)
		End With
	End Sub

End Class
