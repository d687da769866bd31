Option Strict Off
Option Explicit On
' The main window's "Print dental record" (frmOPUS.WindowsAndMenus.cs, mnuDentalRecord2_Click) opens the
' record for printing and has the open Journal print it: the whole record of the open patient, as modPrintOuts.PrintJourn
' prints it (all line types, fees and TVR, through frm_rptJournal).
Partial Public Class Journal
    Public Sub PrintJournal()
        PrintJourn()
    End Sub
End Class
