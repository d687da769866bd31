' Shows and edits a fixed set of record options as check boxes, plus a number of weeks for the
' x-ray warning. The constructor hides controls by UpgradeSupport.OpusLang, sets texts and
' permissions, and reads setting group 5000 once. The Load event copies that group into the
' controls, and OK copies the controls back and saves them. One option, key 18 of group 9000, is
' read and written through a SettingController rather than the group. Cancel closes without
' writing anything.
Imports OPUS.Main
Imports OPUS.UI.General
Friend Class frmOpJour
    Inherits OPUS.UI.General.frmBase

#Region "Fields"

	''' <summary>
	''' Built in the constructor; it supplies the record group and also saves it.
	''' </summary>
	Private _opusSettings As OPUS.Global.OpusSetting = Nothing
	''' <summary>
	''' Setting group 5000, filled in the constructor. LoadSettings reads the same object and
	''' SaveSettings writes to it.
	''' </summary>
	Private _recordSettings As OPUS.General.GroupSetting = Nothing
	''' <summary>
	''' Used only for the option at group 9000, key 18, which is not part of _recordSettings.
	''' </summary>
	Dim settingController As OPUS.BusinessLogic.Controllers.SettingController = New OPUS.BusinessLogic.Controllers.SettingController()

#End Region

#Region "Constructors"

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' The box is only hidden. LoadSettings still fills it and SaveSettings still writes it
		' back.
		If UpgradeSupport.OpusLang <> 1 Then
            chkCompareWithSIOAndSuggest.Visible = False
		End If

		Translate()
		SetPermissions()

		' Runs before the Load event, so _recordSettings is ready when LoadSettings indexes it.
		_opusSettings = New OPUS.Global.OpusSetting(False)
		_recordSettings = _opusSettings.GetSettingGroup(5000)
	End Sub

#End Region

#Region "Event Handlers"

	Private Sub frmOpJour_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadSettings()
	End Sub

#End Region

#Region "Methods"

    Private Sub LoadSettings()
        ' The current cursor is kept so Finally can restore it, whether the load succeeds or
        ' throws.
        Dim currentCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' Each entry is looked up by its RecordSettings key and turned into a Boolean with
            ' ValueToBool. If any read throws, the Catch skips the rest, and the later controls
            ' keep their designer values.
            chkAuto0.Checked = _recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedUnregisteredAuto).ValueToBool()
            chkAuto1.Checked = _recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedNotRegisteredAuto).ValueToBool()
            chkAuto2.Checked = _recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedEntirelyAuto).ValueToBool()
            chkAuto3.Checked = _recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedRegisteredAuto).ValueToBool()
            chkSpesialist.Checked = _recordSettings(OPUS.Main.RecordSettings.PreferSpesialst).ValueToBool()
            chkGradKaries.Checked = _recordSettings(OPUS.Main.RecordSettings.PreferGradKaries).ValueToBool()
            chkHygiene.Checked = _recordSettings(OPUS.Main.RecordSettings.AutoHygiene).ValueToBool()
			chkAlertDiagnose.Checked = _recordSettings(OPUS.Main.RecordSettings.WarningDiagnoseMissing).ValueToBool()
			chkAlertHelse.Checked = _recordSettings(OPUS.Main.RecordSettings.WarningHealthMissing).ValueToBool()
            chkTraumeType.Checked = _recordSettings(OPUS.Main.RecordSettings.EasyTraumeType).ValueToBool()
            chkAlertRev.Checked = _recordSettings(OPUS.Main.RecordSettings.WarningRevisionNotUpdated).ValueToBool()
            chkWarningActiveProvider.Checked = _recordSettings(OPUS.Main.RecordSettings.WarningActivePatientProvider).ValueToBool()
            chkCreateTooths.Checked = _recordSettings(OPUS.Main.RecordSettings.CreateToothAutomatically).ValueToBool()
            chkAutoInStatus.Checked = _recordSettings(OPUS.Main.RecordSettings.AutoInStatus).ValueToBool()
            chkNewCalculation.Checked = _recordSettings(OPUS.Main.RecordSettings.UseNewGraphicCalculation).ValueToBool()

            ' For OpusLang 0, 1, 3 or 4 the ICD-10 box is shown and filled. For any other value it
            ' is hidden and its stored value is not read.
            Select Case UpgradeSupport.OpusLang
                Case 0, 1, 3, 4
                    chkICD10Diag.Visible = True
                    chkICD10Diag.Checked = _recordSettings(OPUS.Main.RecordSettings.UseICD10Diagnoses).ValueToBool()
                Case Else
                    chkICD10Diag.Visible = False
            End Select

            ' This box is shown and filled only when OpusLang is 2. For any other value, its
            ' visibility and check state stay as the designer left them.
            If UpgradeSupport.OpusLang = 2 Then
                chkNotAllowPassThrough.Visible = True
                chkNotAllowPassThrough.Checked = _recordSettings(OPUS.Main.RecordSettings.NotAllowPassThroughInvalidAction).ValueToBool()
            End If

            chkNewGraphics.Checked = _recordSettings(OPUS.Main.RecordSettings.NewGraphics).ValueToBool()
            chkExtraSurfaces.Checked = _recordSettings(OPUS.Main.RecordSettings.ExtraSurfaces).ValueToBool()
            chkPerio.Checked = _recordSettings(OPUS.Main.RecordSettings.Perio).ValueToBool()
            chkAutoUpdateFromSIO.Checked = _recordSettings(OPUS.Main.RecordSettings.AutoUpdateFromSIO).ValueToBool()
            chkCompareWithSIOAndSuggest.Checked = _recordSettings(OPUS.Main.RecordSettings.CompareWithSIOAndSuggest).ValueToBool()
            chkSoskenMod.Checked = _recordSettings(OPUS.Main.RecordSettings.SoskenModeration).ValueToBool()

            ' This option comes from group 9000, key 18 through the controller, and CBool converts
            ' the result.
            chkPopupRememberNotesOnAllPatients.Checked = CBool(settingController.GetSetting(9000, 18))

            chkXrayWarning.Checked = _recordSettings(OPUS.Main.RecordSettings.XrayWarning).ValueToBool()

            txtXrayWeeks.Text = _recordSettings(OPUS.Main.RecordSettings.XrayWeeks).ValueToString()

            ' Setting chkXrayWarning.Checked raises CheckedChanged only when the value actually
            ' changes. This explicit call covers the case where the loaded value equals the
            ' designer default.
            Me.SetTxtXrayWeeksEnabled()

        Catch ex As Exception
            ' Errors are only traced, so the form still opens with whatever was filled before the
            ' failure.
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            System.Windows.Forms.Cursor.Current = currentCursor
        End Try
    End Sub

    Private Sub SaveSettings()
        Dim currentCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
			' Each check box writes its Boolean into the group entry with the same key that
			' LoadSettings read from.
			_recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedUnregisteredAuto).Value = chkAuto0.Checked
			_recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedNotRegisteredAuto).Value = chkAuto1.Checked
			_recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedEntirelyAuto).Value = chkAuto2.Checked
			_recordSettings(OPUS.Main.RecordSettings.ConsideredUnexaminedRegisteredAuto).Value = chkAuto3.Checked
			_recordSettings(OPUS.Main.RecordSettings.PreferSpesialst).Value = chkSpesialist.Checked
			_recordSettings(OPUS.Main.RecordSettings.PreferGradKaries).Value = chkGradKaries.Checked
			_recordSettings(OPUS.Main.RecordSettings.AutoHygiene).Value = chkHygiene.Checked
			_recordSettings(OPUS.Main.RecordSettings.EasyTraumeType).Value = chkTraumeType.Checked
			_recordSettings(OPUS.Main.RecordSettings.UseICD10Diagnoses).Value = chkICD10Diag.Checked
			_recordSettings(OPUS.Main.RecordSettings.WarningDiagnoseMissing).Value = chkAlertDiagnose.Checked
			_recordSettings(OPUS.Main.RecordSettings.WarningHealthMissing).Value = chkAlertHelse.Checked
			_recordSettings(OPUS.Main.RecordSettings.WarningRevisionNotUpdated).Value = chkAlertRev.Checked
			_recordSettings(OPUS.Main.RecordSettings.NotAllowPassThroughInvalidAction).Value = chkNotAllowPassThrough.Checked
            _recordSettings(OPUS.Main.RecordSettings.WarningActivePatientProvider).Value = chkWarningActiveProvider.Checked
            _recordSettings(OPUS.Main.RecordSettings.NewGraphics).Value = chkNewGraphics.Checked
            _recordSettings(OPUS.Main.RecordSettings.ExtraSurfaces).Value = chkExtraSurfaces.Checked
            _recordSettings(OPUS.Main.RecordSettings.Perio).Value = chkPerio.Checked
            _recordSettings(OPUS.Main.RecordSettings.AutoUpdateFromSIO).Value = chkAutoUpdateFromSIO.Checked
            _recordSettings(OPUS.Main.RecordSettings.CompareWithSIOAndSuggest).Value = chkCompareWithSIOAndSuggest.Checked
            _recordSettings(OPUS.Main.RecordSettings.CreateToothAutomatically).Value = chkCreateTooths.Checked
            _recordSettings(OPUS.Main.RecordSettings.AutoInStatus).Value = chkAutoInStatus.Checked
            _recordSettings(OPUS.Main.RecordSettings.UseNewGraphicCalculation).Value = chkNewCalculation.Checked
            _recordSettings(OPUS.Main.RecordSettings.SoskenModeration).Value = chkSoskenMod.Checked

            _recordSettings(OPUS.Main.RecordSettings.XrayWarning).Value = chkXrayWarning.Checked
            ' An empty box or one that is not a whole number (OK by Enter skips the Leave check) is
            ' saved as 0 weeks, as the Leave check puts "0" there.
            Dim weeks As Integer
            System.Int32.TryParse(txtXrayWeeks.Text, weeks)
            _recordSettings(OPUS.Main.RecordSettings.XrayWeeks).Value = weeks

            ' The whole group is saved in one call. If this throws, the Catch also skips the
            ' separate save of key 18 below.
            _opusSettings.SaveSettingGroup(_recordSettings)

            ' This option is saved through the controller to group 9000, key 18, outside the
            ' record group.
            settingController.SaveSetting(9000, 18, chkPopupRememberNotesOnAllPatients.Checked)

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            System.Windows.Forms.Cursor.Current = currentCursor
        End Try
    End Sub

	''' <summary>
	''' SaveSettings catches its own exceptions. The dialog therefore closes with DialogResult.OK
	''' even when a save step failed.
	''' </summary>
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		SaveSettings()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	''' <summary>
	''' Closes with Cancel and leaves _recordSettings and the stored values untouched.
	''' </summary>
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' OKPB and chkNewGraphics are each tied to an entity and a permission, and ApplyPermissions
	''' then acts on what was registered. Any error goes to the base form's HandleError.
	''' </summary>
	Private Sub SetPermissions()
		Try
			PermissionProvider.SetEntity(OKPB, OPUS.Main.Entity.EW12101Alternativerjournal)
			PermissionProvider.SetPermission(OKPB, OPUS.Main.Permission.Apply)
			PermissionProvider.SetState(OKPB, True)

            PermissionProvider.SetEntity(chkNewGraphics, OPUS.Main.Entity.EW12102Nygrafikk)
            PermissionProvider.SetPermission(chkNewGraphics, OPUS.Main.Permission.ChkNewGraphics)
            PermissionProvider.SetState(chkNewGraphics, True)

			'Apply permissions
			PermissionProvider.ApplyPermissions()
		Catch ex As Exception
			HandleError(ex)
		End Try
	End Sub

	''' <summary>
	''' Texts come from resources, either by number or by string key. An exception is traced, and
	''' any texts not yet set keep their designer values.
	''' </summary>
	Public Overrides Sub Translate()
		Try
            MyBase.Text = UpgradeSupport.LoadResString(3061)
            chkAlertHelse.Text = UpgradeSupport.LoadResString(3062)

            ' For the University minor type this replaces the text set just above. It must
            ' therefore stay after that line.
            If OPUS.Global.OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.University Then
                chkAlertHelse.Text = UpgradeSupport.LoadResString("str3062_university")
            End If

            chkAlertDiagnose.Text = UpgradeSupport.LoadResString(3063)
            chkSpesialist.Text = UpgradeSupport.LoadResString(3064)
            chkGradKaries.Text = UpgradeSupport.LoadResString(3065)
            chkTraumeType.Text = UpgradeSupport.LoadResString(3068)
            chkICD10Diag.Text = UpgradeSupport.LoadResString(3069)
            chkHygiene.Text = UpgradeSupport.LoadResString(3070)
            chkAuto0.Text = UpgradeSupport.LoadResString(3071)
            chkAuto1.Text = UpgradeSupport.LoadResString(3072)
            chkAuto2.Text = UpgradeSupport.LoadResString(3073)
            chkAuto3.Text = UpgradeSupport.LoadResString(3074)
            OKPB.Text = UpgradeSupport.LoadResString(3)
            AvbrytPB.Text = UpgradeSupport.LoadResString(2)
            chkAlertRev.Text = UpgradeSupport.LoadResString(3076)
            chkNotAllowPassThrough.Text = UpgradeSupport.LoadResString(3077)
            chkWarningActiveProvider.Text = UpgradeSupport.LoadResString(3078)
            chkNewGraphics.Text = UpgradeSupport.LoadResString(9461)
            chkExtraSurfaces.Text = UpgradeSupport.LoadResString(9462)
            chkPerio.Text = UpgradeSupport.LoadResString(9463)
			chkAutoUpdateFromSIO.Text = UpgradeSupport.LoadResString("strAutoUpdateFromSIO")
            chkCompareWithSIOAndSuggest.Text = UpgradeSupport.LoadResString("strCompareWithSIOAndSuggest")
            chkCreateTooths.Text = UpgradeSupport.LoadResString(10056)
            chkAutoInStatus.Text = UpgradeSupport.LoadResString("strAutoInStatus")
            chkNewCalculation.Text = UpgradeSupport.LoadResString("strUseNewGraphicCalculation")
            chkSoskenMod.Text = UpgradeSupport.LoadResString("strSoskenModerasjon")
            chkPopupRememberNotesOnAllPatients.Text = UpgradeSupport.LoadResString("strPopupRememberNotesOnAllPatients")
			chkXrayWarning.Text = UpgradeSupport.LoadResString("strAlertXray")
			lblXrayWeeks.Text = UpgradeSupport.LoadResString("strAlertXrayWeeks")
		Catch ex As Exception
			Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
		End Try
	End Sub

	''' <summary>
	''' The box is set to "0" first, and the typed text is put back only if Integer.TryParse accepts
	''' it. For example, "abc" or an empty box ends as "0" with the wrong-format message, while "12"
	''' stays "12". Only the exact text "0" with the warning checked shows the choose-weeks message;
	''' "00" is kept but gives no message.
	''' </summary>
	Private Sub txtXrayWeeks_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXrayWeeks.Leave
        Dim value As String = Me.txtXrayWeeks.Text
        Me.txtXrayWeeks.Text = "0"
        Dim n As Integer
        If Integer.TryParse(value, n) Then
            Me.txtXrayWeeks.Text = value
            If value = "0" And Me.chkXrayWarning.Checked Then
                MessageBox.Show(UpgradeSupport.LoadResString("strAlertXrayChooseWeeksMessage"))
            End If
        Else
            MessageBox.Show(UpgradeSupport.LoadResString("strAlertXrayWrongFormatMessage"))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the weeks box enabled exactly when the x-ray warning is checked.
    ''' </summary>
    Private Sub SetTxtXrayWeeksEnabled()
        If Me.chkXrayWarning.Checked = False Then
            Me.txtXrayWeeks.Enabled = False
        Else
            Me.txtXrayWeeks.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change of the check box, including the one made when LoadSettings sets
    ''' Checked.
    ''' </summary>
    Private Sub chkXrayWarning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkXrayWarning.CheckedChanged
        SetTxtXrayWeeksEnabled()
    End Sub

#End Region

End Class
