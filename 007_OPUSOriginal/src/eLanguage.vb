' frmSplitAmount compares OpusLang with it: the language index under the names the Danish
' payment split uses, numbered as OpusLang (BusinessLogic.Enums.OpusLanguage: Denmark 2, England 4).
Friend Enum eLanguage
    isDansk = 2
    isEnglish = 4
    ' JOURNAL1.IsPrintoutRecord compares OpusLang with these: OpusLanguage's Norway and Sweden under the names it uses.
    Norwegian = 0
    Swedish = 1
    ' JOURNAL1's invoice deletion compares OpusLang with these: OpusLang's Denmark (0) and every other country (5).
    Danish = 0
    English = 5
End Enum
