Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Norsk.31.vb; they wait for the forms/reports frm_NAV0807, frm_NAV0807_2019 (issues 14, 15).
Imports ADODB

Partial Module Norsk
    Public Sub StartNAV0807(ByVal lngID As Integer, ByVal codeX As Integer)
        On Error GoTo H0
        ' Only 2019 opens the 2019 form; every other value opens the older form.
        If codeX = 2019 Then
            With New frm_NAV0807_2019
                .ID = lngID
                .ShowDialog()
            End With
        Else
            With New frm_NAV0807
                .ID = lngID
                .ShowDialog()
            End With
        End If
        Exit Sub
H0:
        OPUS.UI.General.UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " Norsk.bas: StartNAV0807")
    End Sub
End Module
