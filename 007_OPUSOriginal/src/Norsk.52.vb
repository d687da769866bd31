Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk
End Module
