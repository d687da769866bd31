Option Strict Off
Option Explicit On
' s8-norsk: names the Norwegian claim prints and forms read and no file holds, written from their callers.

Partial Module Norsk
    ' ThGruppe (Norsk.30.vb) compares OpusLang with OpuslangTyper.Norsk: Norway's language index (OpusLanguages.vb).
    Friend Enum OpuslangTyper As Short
        Norsk = 1
    End Enum

    ' SkrivNoSamleregning25 (Norsk.55.vb) sums the orthodontic lines by their RefusjonOrto code into the report's rows 11-15,
    ' which its siblings (SkrivNoSamleregning17, Norsk.48.vb) fill from the codes 3, 5, 2, 4 and 1.
    Friend Enum RefOrtoType As Integer
        BIAFYO = 3
        SykUlykke = 5
        Fritidsskade = 2
        SMM = 4
        TP = 1
    End Enum
End Module
