Option Strict Off
Option Explicit On
' Written from its callers in frmPaymentView.vb (the payment survey), which compare UpgradeSupport.OpusLang with it: the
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
