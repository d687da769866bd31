' For frm_StatusSok.GetColumnSettings and cmdSettings_Click: the setting group the status
' search reads its shown columns from, PatientDefaults, is the group 070 seeds that setting in (9000, code 29).
Friend Enum OpusSettingGroup
    PatientDefaults = 9000
End Enum
