Option Strict Off
Option Explicit On

' Written from its callers (s9): frmOmsetn's members read these and no piece holds them.
Partial Public Class frmOmsetn
    ' SetcboKlinikk's first entry (3301); frmOmsetn2 gives the same entry the item data 0, and cboKlinikk_SelectedIndexChanged
    ' tells the second (3302, item data 1) apart.
    Private Const ALLE As Integer = 0
    ' PrintLineToSIE writes the same #TRANS line in both of its branches; nothing sets a mapping, so it stays off.
    Private makeMapping As Boolean
End Class
