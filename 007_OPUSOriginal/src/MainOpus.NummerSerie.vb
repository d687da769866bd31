Option Strict Off
Option Explicit On
' Written from its caller (frm_KjOrtBehAvtale.FakturaReg: HentOgSettNr(enmNummerSerie.Kassaregister, ...)): the number
' series HentOgSettNr takes as its Tpe. Its values are the ones HentOgSettNr itself reads: 1 the cash register's receipt
' numbers (BusinessActor.ReceiptNo, "KVITT. NR"), as frmSplitAmount and modFaktura.17 take their payment numbers.
Partial Module MainOpus
    Public Enum enmNummerSerie As Short
        Kassaregister = 1
    End Enum
End Module
