' Enum of Svensk, named as its callers use it.
Partial Public Module Svensk

    ''' <summary>
    ''' Which compensation distribution a TVR sum follows (65 years and older, or normal).
    ''' </summary>
    Public Enum OpusSVFordelning
        Ingen = 0
        Normal = 1
        Aldre65 = 2
    End Enum

End Module
