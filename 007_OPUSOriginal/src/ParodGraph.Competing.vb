' Competing copies of ParodGraph declarations: each declaration here stands again in the file its comment names, and that
' copy builds. These copies stay out of the build (a second copy would not compile).

Partial Public Class ParodGraph
    ' ParodGraph.Drawing.vb: the same field builds in ParodGraph.Properties.vb (WithEvents)
    Private Property objGraphicTeeth As clsGraphicTeeth
End Class

Partial Public Class ParodGraph
    ' ParodGraph.ToothHistoryBleedingPocket.vb: the same constant (100) builds in ParodGraph.ToothByTooth.vb
    Const constSngSpace As Single = 100!
End Class
