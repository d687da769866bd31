Option Strict Off
Option Explicit On
' For modPrintOuts.PrintEpicrisisGeneral: the setting that says whether a general epicrisis
' prints at once, read by its group and code as frmEpicrisis reads its sibling (OpusViewID/OpusSettingID).

' The epicrisis settings' group (the journal's, 5000, where 070's OpusDBPredef seeds the epicrisis' patient name, 5000/29).
Friend Enum OpusSettingCategory
    SCFrmEpikrise = 5000
End Enum

' The setting's code in its group: no other code gives it a number; the next free one in group 5000 (the record
' settings run to 78), seeded in 070's OpusDBPredef.
Friend Enum OpusSettingNumber As Byte
    SNFrmEpikrise_AutoPrint = 79
End Enum
