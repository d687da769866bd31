' Enums of JOURNAL1, named as its callers use them.
Partial Public Module JOURNAL1

    ''' <summary>
    ''' Jaw of a journal line (field "Jaw"). The first four values are those of OPUS.Main.Jaw.
    ''' </summary>
    Public Enum Jaw
        NoneJaw = 0
        UpperJaw = 1
        LowerJaw = 2
        BothJaws = 3
        OtherJaw = 4
    End Enum

    ''' <summary>
    ''' ISO 3950 area codes; each value is the code its text strISO3950_nn names.
    ''' </summary>
    Public Enum ISO3950Site
        NA = -1
        FM = 0
        UA = 1
        LA = 2
        URS = 3
        UCS = 4
        ULS = 5
        LLS = 6
        LCS = 7
        LRS = 8
        UR = 10
        UL = 20
        LL = 30
        LR = 40
    End Enum

    ''' <summary>
    ''' Finnish opening-hours surcharge; FillCboOpeningHours stores 3, 4 and 5 as item data.
    ''' </summary>
    Public Enum AdditionalCharge
        T2A = 3
        T2B = 4
        T2C = 5
    End Enum

    ''' <summary>
    ''' Patient contact type; a replacement-plan patient carries -32000.
    ''' </summary>
    Public Enum eContactType
        eNormal = 0
        eReplacePlan = 32000
    End Enum

End Module
