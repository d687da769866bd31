Option Strict Off
Option Explicit On
' Written from its caller (056 frmOPUS.OpenOpusEconomy: the desktop's economy menu and the Elderix checkout diary):
' starts the economy module in its invoicing mode (Svensk.StartaEkonomiModul mode 1, "salj/<CID>/<worker>").
Partial Class Service
    Public Sub OpenOpusEconomy(ByVal isStartedFromElderix As Boolean)
        Svensk.StartaEkonomiModul(1, isStartedFromElderix)
    End Sub
End Class
