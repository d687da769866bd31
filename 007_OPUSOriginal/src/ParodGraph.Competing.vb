' Competing copies of ParodGraph declarations: each declaration here stands again in the file its comment names, and that
' copy builds. These copies stay out of the build (a second copy would not compile).

Partial Public Class ParodGraph
    ' ParodGraph.10.vb: the same field builds in ParodGraph.4.vb (WithEvents)
    Private Property objGraphicTeeth As clsGraphicTeeth
End Class

Partial Public Class ParodGraph
    ' ParodGraph.8.vb: the same constant (100) builds in ParodGraph.16.vb
    Const constSngSpace As Single = 100!
End Class
