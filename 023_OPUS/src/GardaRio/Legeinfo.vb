' Written for cls_HELFO.5 (SkrivNoSamleregning12), which declares a doctor record and a system record of these names that
' no file holds; it reads no member of either.
Namespace GalbemexLink
Public Class Legeinfo
End Class
End Namespace

Namespace Objects
Public Class SystemInfo
End Class
End Namespace
