Option Strict Off
Option Explicit On

' The registration types as PType holds them (frmPeriodontal.mnuToolsOptions_Click shows an examination's PType in the
' options window's optSurface buttons): the numbers of surfaces frmPeriodontalOptions stores for those buttons (2, 4, 6).
Partial Public Class BPerios
    Public Enum EnumRegistrationType
        Text = 2
        Teeth = 4
        Surface = 6
    End Enum
End Class
