Option Strict Off
Option Explicit On
' The number series HentOgSettNr takes as its Tpe (frm_KjOrtBehAvtale.FakturaReg:
' HentOgSettNr(enmNummerSerie.Kassaregister, ...)). Its values are the ones HentOgSettNr itself reads: 1 the cash
' register's receipt numbers (BusinessActor.ReceiptNo, "KVITT. NR"), as frmSplitAmount and
' modFaktura.RoundingAndInterest take their payment numbers.
Partial Module MainOpus
    Public Enum enmNummerSerie As Short
        Kassaregister = 1
    End Enum
End Module
