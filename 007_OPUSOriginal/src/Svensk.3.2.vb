Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Module Svensk

#Region "Globala variabler för TVR"

#End Region

    '--------------------------------------------------------------------

End Module
