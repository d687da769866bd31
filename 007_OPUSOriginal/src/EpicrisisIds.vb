Option Strict Off
Option Explicit On
' What frmEpicrisis uses: the setting that says whether the epicrisis prints the patient's name,
' read and saved by its group and code, and the type of the epicrisis row in Perio.

' The setting's group (070's OpusDBPredef seeds "Print patients name or not in epicrisis" as setting 5000/29).
Friend Enum OpusViewID
    PrintPatientNameEpikrise = 5000
End Enum

' The setting's code in its group (5000/29).
Friend Enum OpusSettingID As Byte
    PrintPatientNameEpikrise = 29
End Enum

' Perio holds the periodontal charts (their type is the chart setting 12000/65) and the epicrises the journal's codes
' 22803/22806 point at; no other code gives an epicrisis row's type a number: a new one, clear of the chart types.
Friend Enum PerioType As Short
    Epikrise = 100
End Enum
