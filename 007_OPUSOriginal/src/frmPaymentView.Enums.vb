Option Strict Off
Option Explicit On
' The languages frmPaymentView.vb (the payment survey) compares UpgradeSupport.OpusLang with: the
' language indexes OpusLang gives (Denmark 0, Norway 1, Sweden 2, Finland 3, every other country 5, "uk", the English program).
Partial Class frmPaymentView
    Private Enum lan As Short
        Lan_Dansk = 0
        Lan_Norsk = 1
        Lan_Svensk = 2
        Lan_Finsk = 3
        Lan_Engelsk = 5
    End Enum
End Class

' The payment kinds HentData sums, which are the Payments.Type values the payment split
' writes (017 modDividePayment, the table's own description in 070 OpusTables.PasientAndPayments): 0 standard (a payment), 1 other payer
' (the transfer to another payer), 2 the insurer (SIO/SFU) as payer, 3 the insurer's loss (a 2400 loss line, CodeX 2),
' 5 the county's loss (CodeX 3), 6 what another payer paid on the patient's line (the 32004 line), 7 the patient's share
' of dental technology; 17 (the insurer's share of dental technology) HentData reads as a number.
Partial Class frmPaymentView
    Private Enum EnPayment As Short
        enCash = 0
        enTransfer = 1
        enInvoice = 2
        enWriteoff = 3
        enWriteOffTransFromNotPayed = 5
        enCredit = 6
        enCareBusinessTechnical = 7
    End Enum
End Class
