' frmCfgAccLink's OKToSave and SaveAccount compare OpusLang with these languages; the values
' are OpusLang's indexes (UpgradeSupport.OpusLang: Norway 1, Sweden 2).
Friend Enum Språk As Short
    Norsk = 1
    Svensk = 2
End Enum
