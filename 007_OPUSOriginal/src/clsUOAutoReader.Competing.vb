' Competing copy: 007's older RaiseEventCreateInvoice2 of clsUOAutoReader; only 007's older RegisterPayments
' (DBAutoRead.Competing.vb) called it. frmAutoRead hands 017's interest invoices to modFaktura.CreateInterestInvoice
' itself. Left out of the build (README).
Option Strict Off
Option Explicit On

Partial Class clsUOAutoReader
    Public Sub RaiseEventCreateInvoice2(ByRef arrBet() As InterestInvoice2)

        ' The report is always shown for this path.
        Dim showReport As Boolean = True
        'Call function in modFaktura
        modFaktura.CreateInterestInvoice(showReport, arrBet)

    End Sub
End Class
