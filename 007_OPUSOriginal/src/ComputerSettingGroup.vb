' frm_KjOrtBehAvtale.cmdOK_Click stores the agreement's three invoice options in this
' setting group; its load reads them from group 11000 (ComputerSettings.KjOrtBetPlan/KjOrtFaktura/KjOrtTermin1, where
' 056's frmOPUS stores them), so the group is 11000. Only the member the caller names.
Public Enum ComputerSettingGroup
    KjoreTimeBehandler = 11000
End Enum
