' Competing copies of VisualTeeth declarations: each declaration here stands again in the file its comment names, and that
' copy builds. These copies stay out of the build (a second copy would not compile).

Partial Public Class VisualTeeth
    ' VisualTeeth.vb: the same constant (&H808080 = 8421504) builds in VisualTeeth.PaintPicture.vb
    Const constStrPlaqueColorPrint As Integer = &H808080
End Class
