Option Strict Off
Option Explicit On
' Written from its callers in Utest_ende.frm.vb (the outstanding-invoice survey Utestående), which compare
' UpgradeSupport.OpusLang with it: the language indexes OpusLang gives (Norway 1, Sweden 2, Finland 3). OpusLang gives
' Iceland and Estonia no index of their own in this version: Iceland takes the same new value as RallavikLangType.IS (6),
' EstoniaEST is new.
Partial Class Utestående
    Private Enum CountryCode As Short
        Norway = 1
        Sweden = 2
        Finland = 3
        Iceland = 6 ' new
        EstoniaEST = 10 ' new
    End Enum
End Class
