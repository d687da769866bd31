' Competing copies of frmKelaRpt members: each stands again in frmKelaRpt.vb (`As New List(Of Integer)`, the copy OpenReport's
' Add calls need), and that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Friend Class frmKelaRpt
    Public Property JournalRowIds As List(Of Integer)
    Public Property JournalRowIds As List(Of Integer)
End Class
