Option Strict Off
Option Explicit On
' Written from its caller (modAReports.GenerateReportTextQuery compares UpgradeSupport.OpusLang with it): the values
' are the language indexes OpusLang gives (Denmark 0, Norway 1, Sweden 2, Finland 3, Holland 4, every other country 5).
Friend Enum OpusLanguages As Short
    Danish = 0
    Norwegian = 1
    Swedish = 2
    Finnish = 3
    Dutch = 4
    AllLanguages = 5
End Enum
