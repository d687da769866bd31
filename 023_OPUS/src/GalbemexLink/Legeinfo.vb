' The doctor record and the system record that cls_HELFO.SkrivNoSamleregning12 declares under these names; it reads no
' member of either.
Namespace GalbemexLink
Public Class Legeinfo
End Class
End Namespace

Namespace Objects
Public Class SystemInfo
End Class
End Namespace
