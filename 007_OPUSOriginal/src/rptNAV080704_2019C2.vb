' Declares an empty public class in the OPUS.Original namespace, with no members or behavior.
Imports OPUS.Original
Namespace Global.OPUS.Original
Public Class rptNAV080704_2019C2


End Class
End Namespace
