' Left out: members moved unchanged out of JOURNAL1.11.vb; they wait for the forms/reports Journal (issues 14, 15).
Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.Main
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Adapters
Imports OPUS.UI.General

Partial Module JOURNAL1
    Public Sub ResettFlater(ByVal clearNewGraphics As Boolean)
        'En rutine for å tilbakestille dentogrammene
        Dim i As Short
        Dim jj As Short

        ' TArr must already be allocated by InitierJournalReg. Otherwise this loop fails on a
        ' Nothing array. Rows 0–10 and column 0 are left as they are.
        For i = 11 To 88
            For jj = 1 To 5
                TArr(i, jj) = False
            Next jj
        Next i
        ' The drawn journal surfaces are cleared only on request. Otherwise only the array is
        ' reset.
        If clearNewGraphics Then
            Journal.DefInstance.JournalStatus1.ClearMarkedSurfaces()
        End If
    End Sub
End Module
