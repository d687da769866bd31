' Configures the X-ray system links held in modDigitalNorrador. On load it reads the global link
' table, ticks a checkbox for each enabled system, fills the default-system combo and opens the
' matching tab. Each system 1 to 31 not in ExcludedXraySystems has a checkbox and a tab at
' position system number minus one, except system 31, which sits at position 28;
' GetIndexCorrection and GetIndexCorrectionReversed convert between the two. The m_bLoaded flag
' keeps the combo and checkbox handlers idle until InitTabs has finished. OK writes the shown tab
' back, asks whether the settings apply to all users, saves the table and the default, then
' closes.
Option Strict Off
Option Explicit On

Imports OPUS.Kassa
Imports OPUS.UI.General
Imports IvNumber
Imports OPUS.Global
Imports OPUS.Main

Partial Friend Class frmDigitalNorrador

    Inherits UI.General.frmBase

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Closes the form without calling Save, so edits made on the tabs are dropped.
    ''' </summary>
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, _
                               ByVal eventArgs As System.EventArgs
        ) Handles AvbrytPB.Click
        Me.Close()
    End Sub

    Private Sub cboDefault_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                ByVal eventArgs As System.EventArgs
        ) Handles cboDefault.SelectedIndexChanged

        If m_bLoaded Then
            ' Keeps the chosen entry's item data as the default system, which Save later writes
            ' through SaveDefaultXRayLink.
            m_lDefaultSystem = GetItemData(cboDefault, cboDefault.SelectedIndex)

            ' Combo position 0 shows the first tab. Any other entry's item data is a system number
            ' turned into a tab position: system 5 gives 5 - 0 - 1 = tab 4, and system 31 gives 31
            ' - 2 - 1 = tab 28.
            If cboDefault.SelectedIndex > 0 Then
                Dim lItemData As Integer = GetItemData(cboDefault, cboDefault.SelectedIndex)
                Dim indexCorrection As Integer = GetIndexCorrection(lItemData)

                TabStrip.SelectedTab = TabStrip.TabPages(lItemData - indexCorrection - 1)
            Else
                TabStrip.SelectedTab = TabStrip.TabPages(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ticking or unticking a system rebuilds the default combo and then brings that system's tab
    ''' forward.
    ''' </summary>
    Private Sub chkSystem_CheckStateChanged(ByVal eventSender As System.Object, _
                                            ByVal eventArgs As System.EventArgs
        ) Handles chkSystem.CheckStateChanged

        If m_bLoaded Then

            UpdateDefaultCombo()

            If TabStrip.TabCount > 0 Then
                ' chkSystem is a control array, and GetIndex gives the system number of the box
                ' that raised the event.
                Dim Index As Integer = chkSystem.GetIndex(eventSender)
                Dim indexCorrection As Integer = GetIndexCorrection(Index)

                ' Compares the tabs' text forms to see whether the system's tab is already shown.
                ' Selecting the same tab again would not raise SelectedIndexChanged, so UpdateTab
                ' is called directly in that case.
                If TabStrip.SelectedTab.ToString = TabStrip.TabPages(Index - indexCorrection - 1).ToString Then
                    UpdateTab(Index)
                Else
                    TabStrip.SelectedTab = TabStrip.TabPages(Index - indexCorrection - 1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Errors from the dialog are ignored under On Error Resume Next, and a cancelled pick leaves
    ''' tCmd unchanged.
    ''' </summary>
    Private Sub cmdAppPath_Click(ByVal eventSender As System.Object, _
                                 ByVal eventArgs As System.EventArgs
        ) Handles cmdAppPath.Click

        On Error Resume Next
        CommonDialog1Open.Title = m_sExeDialogTitle
        CommonDialog1Open.Filter = m_sExeFilter
        CommonDialog1Open.FilterIndex = 0
        CommonDialog1Open.FileName = ""
        CommonDialog1Open.CheckFileExists = True
        CommonDialog1Open.CheckPathExists = True
        CommonDialog1Open.ShowReadOnly = False
        Dim dr As DialogResult = CommonDialog1Open.ShowDialog()
        If dr <> Windows.Forms.DialogResult.Cancel Then
            tCmd.Text = CommonDialog1Open.FileName
        End If

    End Sub

    Private Sub cmdDbPath_Click(ByVal eventSender As System.Object, _
                                ByVal eventArgs As System.EventArgs
        ) Handles cmdDbPath.Click

        On Error Resume Next

        ' The tab positions listed here take a folder as their database path, so the folder
        ' browser is shown. Every other tab asks for an existing file, using the DB title and
        ' filter.
        Select Case TabStrip.SelectedIndex
            Case 0, 5, 12, _
                 15, 16, 18, _
                 19, 20, 23
                Dim dr As DialogResult = FolderBrowserDialog1.ShowDialog()
                If dr <> Windows.Forms.DialogResult.Cancel Then
                    tDB.Text = FolderBrowserDialog1.SelectedPath()
                End If
            Case Else
                CommonDialog1Open.Title = m_sDBDialogTitle
                CommonDialog1Open.Filter = m_sDBFilter
                CommonDialog1Open.FilterIndex = 0
                CommonDialog1Open.FileName = ""
                CommonDialog1Open.CheckFileExists = True
                CommonDialog1Open.CheckPathExists = True
                CommonDialog1Open.ShowReadOnly = False
                Dim dr As DialogResult = CommonDialog1Open.ShowDialog()
                If dr <> Windows.Forms.DialogResult.Cancel Then
                    tDB.Text = CommonDialog1Open.FileName
                End If
        End Select

    End Sub

    Private Sub cmdIpAddress_Click(ByVal eventSender As System.Object, _
                                 ByVal eventArgs As System.EventArgs
        ) Handles cmdIpAddress.Click

        ' When _isFacad is set, the station field holds a folder chosen by browsing. Otherwise
        ' frmGetHost is shown, and it hands back a host name and an IP address through the
        ' GLBString and GLBString2 globals.
        If _isFacad Then
            If FolderBrowserDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                tStation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Else
            Dim f As New frmGetHost

            ' The globals are saved and blanked before the dialog, so an empty value afterwards
            ' means nothing was picked. They are restored at the end, so other code using them
            ' sees its old values.
            Dim sTmp1 As String = GLBString
            Dim sTmp2 As String = GLBString2

            GLBString = ""
            GLBString2 = ""
            f.ShowDialog()

            If GLBString <> "" Then
                tStation.Text = GLBString
            End If

            If GLBString2 <> "" Then
                tIpAddress.Text = GLBString2
            End If

            GLBString = sTmp1
            GLBString2 = sTmp2
        End If

    End Sub

    Private Sub frmDigitalNorrador_Load(ByVal eventSender As System.Object, _
                                   ByVal eventArgs As System.EventArgs
        ) Handles MyBase.Load

        ' Labels and permissions are set up and the Sidexis setting is read before InitTabs,
        ' because InitTabs leads to the first UpdateTab.
        Translate()

        SetPermission()

        Dim settingsProvider As New OpusSetting(False)
        _settingShowBoxUniqueIDForSidexis = CBool(settingsProvider.GetSetting(OpusSetting.SettingsField.XRayLinkSettings, OpusSetting.XRayLinkSettings.ShowBoxUniqueIdForSidexis))

        InitTabs()

    End Sub

    Private Sub InitTabs()

        ' Reloads the global link table so the form shows stored values. Entry 0 holds the default
        ' system's name, which XRayLinkIndex turns into its number.
        modDigitalNorrador.LoadGlbXRayLinks()
        m_lDefaultSystem = modDigitalNorrador.XRayLinkIndex(modDigitalNorrador.GlbXRayLink(0).Name)
        tCustomLinkName.Text = modDigitalNorrador.GlbXRayLinkCustom
        tIpAddress.Text = modDigitalNorrador.GlbXRayLinkIP

        Dim i As Integer
        For i = 1 To 31
            ' Only non-excluded systems get their checkbox set. Enabled is kept as text, so any
            ' value other than "True" leaves the box unticked.
            If Not modDigitalNorrador.ExcludedXraySystems.Contains(i) Then


                If GlbXRayLink(i).Enabled = "True" Then
                    chkSystem(i).CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chkSystem(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If


            End If
        Next i

        UpdateDefaultCombo()

        ' lijnje kan bare kjøres etter for-loopen som legger til i Defaultcombo
        cboDefault.SelectedIndex = modControl.controlFindInCombo(cboDefault, m_lDefaultSystem, True, -1)
        Dim lItemData As Integer = GetItemData(cboDefault, cboDefault.SelectedIndex)
        Dim indexCorrection As Integer = GetIndexCorrection(lItemData)
        If cboDefault.SelectedIndex = 0 Then
            TabStrip.SelectedTab = TabStrip.TabPages(0)
        Else
            TabStrip.SelectedTab = TabStrip.TabPages(lItemData - indexCorrection - 1)
        End If

        'default filepath path for new pc
        txtDefaultFilePathNewPC.Text = modDigitalNorrador.PmBridgePathNewPC
        ' Setting SelectedTab above raises the unguarded TabStrip handler only when the tab
        ' actually changes, so this call fills the controls even when tab 0 was already selected.
        UpdateTab(lItemData)

        ' Set last, so the checkbox and combo changes made above do not run their handlers' logic.
        m_bLoaded = True

    End Sub

    ''' <summary>
    ''' Gives the extra amount subtracted, besides 1, when turning a system number into a tab
    ''' position: 2 for system 31, 0 for all others.
    ''' </summary>
    Private Function GetIndexCorrection(index As Integer) As Object
        If index = 31 Then
            Return 2
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Takes a 1-based tab position and returns 2 only for position 29, the tab of system 31 (29 +
    ''' 2 = 31); otherwise it returns 0.
    ''' </summary>
    Private Function GetIndexCorrectionReversed(index As Integer) As Object
        If (index + 2) = 31 Then
            Return 2
        End If
        Return 0
    End Function

    Private Sub OKPB_Click(ByVal eventSender As System.Object, _
                           ByVal eventArgs As System.EventArgs
        ) Handles OKPB.Click

        ' Converts the shown tab back to a system number. For example, tab 28 gives 29 + 2 = 31,
        ' and tab 4 gives 5.
        Dim i As Integer = TabStrip.SelectedIndex + 1
        Dim indexCorrection As Integer = GetIndexCorrectionReversed(i)
        Dim index As Integer = (i) + (indexCorrection)


        ' Called with the system number of the shown tab before Save writes the table, so that
        ' tab's values are included.
        UpdateXRayLink(index)

        'refresh xray settings from user session for this manager
        RefreshXRaySettingsAfterUserSave(UI.General.UserMessage.ShowQuestion(Me, ProjectResources.CFGDGRTG_SettingsApplyForAllUsers) = Windows.Forms.DialogResult.Yes)

        Save()
        Me.Close()

    End Sub

    Private Sub Save()
        ' Writes the table and the default first, then reloads the globals. The custom name, IP
        ' address and new-PC path are assigned after the reload, so the globals end up holding the
        ' form's values.
        modDigitalNorrador.SaveGlbXRayLinks(0, Nothing)
        modDigitalNorrador.SaveDefaultXRayLink(m_lDefaultSystem)

        modDigitalNorrador.LoadGlbXRayLinks()
        modDigitalNorrador.GlbXRayLinkCustom = tCustomLinkName.Text
        modDigitalNorrador.GlbXRayLinkIP = tIpAddress.Text

        'default filepath path for new pc
        modDigitalNorrador.PmBridgePathNewPC = txtDefaultFilePathNewPC.Text

    End Sub

    ''' <summary>
    ''' Hides and clears every tab-specific control and resets the options, leaving the caller to
    ''' show only what a given system needs. Translate runs first to put back the default label
    ''' texts.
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
        ' Resets both option groups to their first choice and re-enables the second PasID option.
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
        FacadOutputMapSetting(False)
        DefaulFilepathNewPC(False)

    End Sub

    Private Sub Translate()

        ' A failing resource lookup skips only that statement, leaving the control's text as it
        ' was.
        On Error Resume Next

        Me.Text = LoadResString(5521) ' digital norrador
        AvbrytPB.Text = LoadResString(2) ' avbryt
        OKPB.Text = LoadResString(3) ' ok
        frmPasID.Text = LoadResString(5523) ' bridge id
        optPasID(1).Text = LoadResString(5524) ' dynedit
        optPasID(0).Text = LoadResString(5525) ' bridge navn
        lDB.Text = LoadResString(5526) ' db sti
        lCmd.Text = LoadResString(5527) ' bridge sti
        lFormat.Text = LoadResString(5528) ' utformat
        lStation.Text = LoadResString(5529) ' stasjon
        fraMode.Text = LoadResString(5535) ' kontakt modus
        optMode(0).Text = LoadResString(5536) ' passiv
        optMode(1).Text = LoadResString(5537) ' aktiv
        fraDefault.Text = LoadResString(5538) ' default systems
        fraSelect.Text = LoadResString(5539) ' select
        fraSettings.Text = LoadResString(5540) ' settings
        chkCentury.Text = LoadResString(5543) ' Send 4 siffer årstall
        chkHyphen.Text = ProjectResources.CFGDGRTG_chkHyphen
        chkPreview.Text = ProjectResources.CFGDGRTG_chkPreview_Text
        chkLogin.Text = ProjectResources.CFGDGRTG_chkLogin_Text
        cmdCopyFrom.Text = ProjectResources.cmdCopyFrom_Text
        cmdCopyTo.Text = ProjectResources.cmdCopyTo_Text
        lblDefaultFilePathNewPC.Text = ProjectResources.CFGDGRTG_lblDefaultFilePathNewPC
    End Sub

    Private Sub TabStrip_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                           ByVal eventArgs As System.EventArgs
        ) Handles TabStrip.SelectedIndexChanged

        ' Uses the same conversion as OKPB_Click. This handler has no m_bLoaded check, so it also
        ' runs while InitTabs selects its first tab.
        Dim i As Integer = TabStrip.SelectedIndex + 1
        Dim indexCorrection As Integer = GetIndexCorrectionReversed(i)
        Dim index As Integer = (i) + (indexCorrection)
        UpdateTab(index)

    End Sub
    Private Sub SetPermission()
        'kassakompis
        PermissionProvider.SetState(cmdCopyFrom, True)
        PermissionProvider.SetEntity(cmdCopyFrom, OPUS.Main.Entity.Kassakompis)
        PermissionProvider.SetPermission(cmdCopyFrom, OPUS.Main.Permission.KassakompisSettings)

        PermissionProvider.SetState(cmdCopyTo, True)
        PermissionProvider.SetEntity(cmdCopyTo, OPUS.Main.Entity.Kassakompis)
        PermissionProvider.SetPermission(cmdCopyTo, OPUS.Main.Permission.KassakompisSettings)

    End Sub

End Class
