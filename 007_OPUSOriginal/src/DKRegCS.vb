Option Strict Off
Option Explicit On
' Journal.SetDone and others compare OpusLang with DKRegCS.RegionISO.*: the region numbers are
' UpgradeSupport.OpusLang's language index (Denmark 0, Norway 1, Sweden 2, Finland 3).
Public Class DKRegCS
    Public Enum RegionISO As Short
        Danemark = 0
        Norge = 1
        Sverige = 2
        Finland = 3
    End Enum
End Class
