Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Main
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmDigitalNorrador
	Inherits UI.General.frmBase
	Dim m_lDefaultSystem As Integer
	Dim m_bLoaded As Boolean
	Dim m_sExeDialogTitle As String
	Dim m_sDBDialogTitle As String
	Dim m_sExeFilter As String
	Dim m_sDBFilter As String
	Private _isFacad As Boolean

	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Close()
	End Sub

	Private Sub cboDefault_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim idx As Integer
		Dim System As Integer

		' InitTabs sets the combo and check boxes, which raises this event. The flag keeps those
		' changes from acting until loading is finished.
		If m_bLoaded = False Then Exit Sub

		m_lDefaultSystem = GetItemData(cboDefault, cboDefault.SelectedIndex)

		' Item 0 has no tab of its own, so it shows the first tab.
		If cboDefault.SelectedIndex > 0 Then
			System = GetItemData(cboDefault, cboDefault.SelectedIndex)
			idx = CInt(GetIndexCorrection(System))
			TabStrip.SelectedTab = TabStrip.TabPages(System - idx - 1)
		Else
			TabStrip.SelectedTab = TabStrip.TabPages(0)
		End If

	End Sub

	Private Sub chkSystem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim system As Integer
		Dim idx As Integer

		If m_bLoaded = False Then Exit Sub

		UpdateDefaultCombo()
		If TabStrip.TabCount > 0 Then
			' Refresh the combo first so it matches the new set of enabled systems.
			system = chkSystem.GetIndex(CType(eventSender, CheckBox))

			idx = CInt(GetIndexCorrection(system))

			' Selecting the tab that is already shown raises no SelectedIndexChanged, so UpdateTab
			' is called directly here. Any other tab gets refreshed through
			' TabStrip_SelectedIndexChanged.
			If TabStrip.SelectedTab.ToString() = TabStrip.TabPages(system - idx - 1).ToString() Then
				UpdateTab(TabStrip.SelectedIndex + 1)
			Else
				TabStrip.SelectedTab = TabStrip.TabPages(system - idx - 1)
			End If
		End If

	End Sub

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
		' Any result other than Cancel takes the chosen file.
		If result <> System.Windows.Forms.DialogResult.Cancel Then
			tCmd.Text = CommonDialog1Open.FileName
		End If

	End Sub

	Private Sub cmdDbPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' On Error Resume Next

		Select Case TabStrip.SelectedIndex
			' These are tab indices, not system numbers. These tabs take a folder as their
			' database path instead of a file.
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

	Private Sub cmdIpAddress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' With this flag set, the station box takes a folder path and the host picker is not used.
		If _isFacad Then

			Dim result As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()

			If (result <> DialogResult.Cancel) Then
				tStation.Text = FolderBrowserDialog1.SelectedPath
			End If

		Else
			Dim frmSelHost As OPUS.Original.frmGetHost = New OPUS.Original.frmGetHost
			Dim sPreservedHost As String = GLBString
			Dim sPreservedIp As String = GLBString2

			' frmGetHost returns its result through these globals. Clearing them makes an empty
			' value mean nothing was picked, which leaves the text boxes unchanged.
			GLBString = ""
			GLBString2 = ""

			Call frmSelHost.ShowDialog()

			If GLBString <> "" Then tStation.Text = GLBString
			If GLBString2 <> "" Then tIpAddress.Text = GLBString2

			' Put the earlier values back so other users of these globals do not see this dialog's
			' result.
			GLBString = sPreservedHost
			GLBString2 = sPreservedIp
		End If
	End Sub

	Private Sub frmDigitalNorrador_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Translate()
		SetPermission()
		InitTabs()
	End Sub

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

	Private Sub InitTabs()
		LoadGlbXRayLinks()
		m_lDefaultSystem = XRayLinkIndex(GlbXRayLink(0).Name)
		tCustomLinkName.Text = GlbXRayLinkCustom
		tIpAddress.Text = GlbXRayLinkIP

		Dim iSystem As Integer
		' Systems in ExcludedXraySystems have no check box and are skipped. Enabled is stored as
		' the text "True".
		For iSystem = 1 To 31
			If Not ExcludedXraySystems.Contains(iSystem) Then
				If GlbXRayLink(iSystem).Enabled = "True" Then
					chkSystem(iSystem).CheckState = CheckState.Checked
				Else
					chkSystem(iSystem).CheckState = CheckState.Unchecked
				End If
			End If
		Next iSystem

		' Must run after the check boxes are set so the combo lists only enabled systems.
		UpdateDefaultCombo()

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

		' Set last so the events raised while loading are ignored.
		m_bLoaded = True
	End Sub

	''' <summary>
	''' Maps a system number to its tab: tab index = system - correction - 1. Systems 1 to 28 land
	''' on tabs 0 to 27, and system 31 on tab 28 (31 - 2 - 1). Keep this in step with
	''' GetIndexCorrectionReversed.
	''' </summary>
	Private Function GetIndexCorrection(ByVal index As Integer)
		If index = 31 Then
			Return 2
		Else
			Return 0
		End If
	End Function

	''' <summary>
	''' Inverse of GetIndexCorrection, given SelectedIndex + 1. Tab 28 gives 29, and 29 + 2 = 31, so
	''' the last tab saves as system 31.
	''' </summary>
	Private Function GetIndexCorrectionReversed(ByVal index As Integer)
		If index + 2 = 31 Then
			Return 2
		Else
			Return 0
		End If
	End Function

	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim idx As Integer
		Dim system As Integer

		' Capture the shown tab's fields into its link before saving, or edits on that tab are
		' lost.
		system = TabStrip.SelectedIndex + 1
		idx = GetIndexCorrectionReversed(system)

		UpdateXRayLink(system + idx)
		' The Yes/No answer picks whether the settings apply to all users or only the current one.
		RefreshXRaySettingsAfterUserSave(UserMessage.ShowQuestion(Me, ProjectResources.CFGDGRTG_SettingsApplyForAllUsers) = Windows.Forms.DialogResult.Yes)
		Save()
		Me.Close()
	End Sub

	Private Sub Save()
		SaveGlbXRayLinks(0, Nothing)

		' Index 0 of GlbXRayLink holds the default system, as read back in InitTabs.
		SaveDefaultXRayLink(m_lDefaultSystem)

		LoadGlbXRayLinks()

		' These are assigned after LoadGlbXRayLinks, so the text box values are what the globals
		' keep.
		GlbXRayLinkCustom = tCustomLinkName.Text

		GlbXRayLinkIP = tIpAddress.Text

		PmBridgePathNewPC = txtDefaultFilePathNewPC.Text
	End Sub

	''' <summary>
	''' Hides and clears every per-system control so values from the previous tab do not carry over
	''' to the next one.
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
		' The list is emptied after SelectedIndex is reset to -1, so no item stays selected.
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

#Region "Windows Form Designer generated code "
	Friend CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Friend WithEvents chkCentury As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage24 As System.Windows.Forms.TabPage
	Friend WithEvents _chkSystem_24 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage25 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage26 As System.Windows.Forms.TabPage
	Friend WithEvents _chkSystem_25 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents _chkSystem_26 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents chkLogin As OPUS.UI.General.OpusCheckBox
	Friend WithEvents cmdCopyTo As OPUS.UI.General.OpusButton
	Friend WithEvents cmdCopyFrom As OPUS.UI.General.OpusButton
	Friend WithEvents chkManualStart As OPUS.UI.General.OpusCheckBox
	Friend WithEvents _chkSystem_27 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage27 As System.Windows.Forms.TabPage
	Friend WithEvents _chkSystem_28 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage28 As System.Windows.Forms.TabPage
	Friend WithEvents chkHyphen As OPUS.UI.General.OpusCheckBox
	Friend WithEvents _chkSystem_31 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage31 As System.Windows.Forms.TabPage
	Friend WithEvents lblDefaultFilePathNewPC As OPUS.UI.General.OpusLabel
	Friend WithEvents txtDefaultFilePathNewPC As OPUS.UI.General.OpusTextBox
	Friend WithEvents cmdDefaultFilePathNewPC As OPUS.UI.General.OpusButton
	Friend WithEvents tCustomLinkName As UI.General.OpusTextBox
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents TabStrip As UI.General.OpusTabControl
	Friend WithEvents fraSettings As UI.General.OpusGroupBox
	Friend WithEvents cmdIpAddress As UI.General.OpusButton
	Friend WithEvents tIpAddress As UI.General.OpusTextBox
	Friend WithEvents frmPasID As UI.General.OpusGroupBox
	Friend WithEvents _optPasID_1 As UI.General.OpusRadioButton
	Friend WithEvents tStation As UI.General.OpusTextBox
	Friend WithEvents cboFormat As UI.General.OpusComboBox
	Friend WithEvents cmdDbPath As UI.General.OpusButton
	Friend WithEvents cmdAppPath As UI.General.OpusButton
	Friend WithEvents tCmd As UI.General.OpusTextBox
	Friend WithEvents tDB As UI.General.OpusTextBox
	Friend WithEvents fraMode As UI.General.OpusGroupBox
	Friend WithEvents chkPreview As UI.General.OpusCheckBox
	Friend WithEvents linePreview2 As UI.General.OpusLabel
	Friend WithEvents linePreview1 As UI.General.OpusLabel
	Friend WithEvents lIpAddress As UI.General.OpusLabel
	Friend WithEvents lStation As UI.General.OpusLabel
	Friend WithEvents lFormat As UI.General.OpusLabel
	Friend WithEvents lbl As UI.General.OpusLabel
	Friend WithEvents lCmd As UI.General.OpusLabel
	Friend WithEvents lDB As UI.General.OpusLabel
	Friend WithEvents fraSelect As UI.General.OpusGroupBox
	Friend WithEvents AvbrytPB As UI.General.OpusButton
	Friend WithEvents OKPB As UI.General.OpusButton
	Friend WithEvents cboDefault As UI.General.OpusComboBox
	Friend WithEvents fraDefault As UI.General.OpusGroupBox
	Friend WithEvents chkSystem As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Friend WithEvents optMode As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Friend WithEvents optPasID As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region
End Class
