' Left out: members moved unchanged out of frm_StatusSok.vb; each waits for what its note names.
' Re-checked s7-T (with today's forms in): 4 wait, none compiles yet; first errors: GetColumnSettings, cmdSettings_Click: BC30451 'OpusSettingGroup' is not declared; cmdExcel_Click: BC30451 'ExcelHelper' is not declared; frm_StatusSok_Load: BC30451 'GetColumnSettings' is not declared.
' Re-checked s8-economy: cmdExcel_Click came back (022 ExcelHelper written). GetColumnSettings, cmdSettings_Click wait: OpusSettingGroup.PatientDefaults and OtherSettings.SearchCriteria_ColumnVisibility stand nowhere (no seed names them); frm_StatusSok_Load calls GetColumnSettings.

Partial Public Class frm_StatusSok
    ' From frm_StatusSok.vb: OpusSettingGroup.PatientDefaults and OtherSettings.SearchCriteria_ColumnVisibility stand nowhere (no seed names their group or code)
  Private Sub cmdSettings_Click(sender As Object, e As EventArgs) Handles cmdSettings.Click
    Dim settingGroup As General.GroupSetting
    Dim frm As frmChooseColumns
    Dim osetting As OpusSetting
    Dim fieldsSetting As String = ""

    osetting = New OpusSetting(False)
    settingGroup = osetting.GetSettingGroup(OpusSettingGroup.PatientDefaults)
    fieldsSetting = settingGroup.Item(Main.OtherSettings.SearchCriteria_ColumnVisibility).ValueToString
    ' The setting holds one "1" or "0" per entry of settingsList. Missing positions are padded
    ' with "1" so columns without a stored choice are shown, e.g. a stored "1101" with 14 columns
    ' gets ten more "1"s.
    While fieldsSetting.Length < numberOfColumns
      fieldsSetting += "1"
    End While

    frm = New frmChooseColumns(settingsList, fieldsSetting, Nothing, False)

    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
      fieldsSetting = frm.Setting

      ' Save setting
      settingGroup.Item(Main.OtherSettings.SearchCriteria_ColumnVisibility).Value = fieldsSetting
      OpusGlobal.Instance.Setting.SaveSettingGroup(settingGroup)
      For i As Integer = 0 To numberOfColumns - 1
        columnEnabled(i) = (fieldsSetting.Substring(i, 1) = "1")
      Next
      ' Skipped before the first search, when the grid has no columns. Visibility is applied
      ' before SetPrintFormat because SetPrintFormat drops the styles of hidden columns.
      If gridSearch.ColumnCount > 0 Then
        UpdateShowedColumns()
        SetPrintFormat()
      End If
    End If

    frm = Nothing

  End Sub
    ' From frm_StatusSok.vb: OpusSettingGroup.PatientDefaults and OtherSettings.SearchCriteria_ColumnVisibility stand nowhere
  Private Sub GetColumnSettings()
    Dim settingGroup As General.GroupSetting
    Dim osetting As OpusSetting
    Dim fieldsSetting As String = ""

    osetting = New OpusSetting(False)
    settingGroup = osetting.GetSettingGroup(OpusSettingGroup.PatientDefaults)
    fieldsSetting = settingGroup.Item(Main.OtherSettings.SearchCriteria_ColumnVisibility).ValueToString
    While fieldsSetting.Length < numberOfColumns
      fieldsSetting += "1"
    End While

    For i As Integer = 0 To numberOfColumns - 1
      columnEnabled(i) = (fieldsSetting.Substring(i, 1) = "1")
    Next

  End Sub
    ' From frm_StatusSok.vb: GetColumnSettings (above)
  Private Sub frm_StatusSok_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    If Not OpusGlobal.Instance.IsKI Then
      cmdSettings.Visible = False
      lblCountPatients.Left = 8
    Else
      ' InitSettingsList sizes columnEnabled, so it must run before GetColumnSettings. Both run
      ' only for KI, which is also the only case where UpdateShowedColumns is called.
      InitSettingsList()
      GetColumnSettings()
    End If
    Translate()
    SettComboBokser()
    ' Shown only with the protected-address permission. Otherwise the box stays hidden and
    ' unchecked, which MakeSQL treats as hiding protected addresses.
    Me.chkAddressProtection.Visible = OpusGlobal.Instance.Permission.HasAccess(Main.Entity.PATIENTCUSTOMER, Main.Permission.VIEW_DETAILPROTECTEDADDRESS)
  End Sub
End Class
