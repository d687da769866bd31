Option Strict Off
Option Explicit On
' Their callers compare UpgradeSupport.OpusLang with them: the values are the language indexes
' OpusLang gives (Denmark 0, Norway 1, Sweden 2, Finland 3, Holland 4, every other country 5, "uk").

' modAReports.GenerateReportTextQuery: all languages is the index of every other country.
Friend Enum OpusLanguages As Short
    Danish = 0
    Norwegian = 1
    Swedish = 2
    Finnish = 3
    Dutch = 4
    AllLanguages = 5
End Enum

' Sidexis.SendMessage, modFaktura.FinnTekst. Iceland has no index of its own in this version's OpusLang (see below): new.
Friend Enum LanguageCode As Short
    Norsk = 1
    IceLand = 6
    ' frmRptTHD.HentTHRapport compares OpusLang with NO and EN (Norway, and every other country, "uk"): new names.
    NO = Norsk
    EN = 5
End Enum

' PASIENT (gender and personal number by language). This version's OpusLang gives Iceland no index of its own (it is
' among every other country, 5): IS is new, so the Icelandic branch waits for such an index.
Friend Enum RallavikLangType As Short
    DK = 0
    NO = 1
    SE = 2
    FI = 3
    [IS] = 6
End Enum

' JOURNAL1.CombosAndDeleteChecks (CheckDeleteInvoice, GetJawText, GetToothNoJaw) compares OpusLang with these: the same
' language indexes under the short names it uses.
Friend Enum Lang As Short
    NOR = 1
    SWE = 2
    FIN = 3
    ' frmFritekstjournal compares OpusLang with these too: Danish is Denmark's index; OpusLang gives German and a custom
    ' language no index of their own in this version (both are among every other country, 5): DeDe and Custom are new.
    Danish = 0
    DeDe = 7 ' new
    Custom = 8 ' new
End Enum

' rptJournal compares OpusLang with Norsk.eLanguage: the same language indexes under the country names (Iceland has no
' index of its own in this version's OpusLang, see RallavikLangType.IS above, so Island takes the same new value).
Partial Module Norsk
    Friend Enum eLanguage As Short
        Danmark = 0
        Norge = 1
        Sverige = 2
        Finland = 3
        Island = 6
    End Enum
End Module

' frm_TraumeU (PrintSkjema) and frm_TraumeD (PrintSkjema) compare OpusLang with these to print the birth field: the
' same language indexes under the names they use; the USA and "other" are among every other country (5).
Friend Enum OpusLanguage As Short
    Svenska = 2
    Finland = 3
    USA = 5
    ' Journal's SV3 menus (Journal.SjukraAndSv3.vb) compare OpusLang with Finnish: Finland's index under that name.
    Finnish = Finland
    ' JOURNAL1.ReverseInvoice and Journal's technician amount compare OpusLang with these: OpusLang's Denmark 0,
    ' Norway 1 and Sweden 2, and every other country (5) for English.
    Denmark = 0
    Norway = 1
    Sweden = 2
    English = USA
End Enum

Friend Enum LanguageCodes As Short
    Danish = 0
    Swedish = 2
    Other = 5
End Enum

' modFaktura.GenerateReportTextQuery compares OpusLang with Languages.Norwegian: Norway's index under that name.
Friend Enum Languages As Short
    Norwegian = 1
End Enum
