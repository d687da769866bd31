' Written from its callers (frm_StatusSok.GetColumnSettings, cmdSettings_Click, s8-economy2): the setting group the status
' search reads its shown columns from, PatientDefaults, is the group 070 seeds that setting in (9000, code 29).
Friend Enum OpusSettingGroup
    PatientDefaults = 9000
End Enum
