Option Strict Off
Option Explicit On

' Written from its caller (GetBarChartData, which reads an examination's PType under these names): the
' registration types as PType holds them (frmPeriodontalOptions stores 2, 4 or 6 surfaces).
Partial Friend Class frmPeriodontal
    Friend Enum TPoint
        op2P = 2
        op4P = 4
    End Enum
End Class
