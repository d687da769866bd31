Option Strict Off
Option Explicit On

' The registration types as an examination's PType holds them, the names GetBarChartData reads it under
' (frmPeriodontalOptions stores 2, 4 or 6 surfaces).
Partial Friend Class frmPeriodontal
    Friend Enum TPoint
        op2P = 2
        op4P = 4
    End Enum
End Class
