Namespace OPUS.Kassa
Partial Class frmAvstämning
    Inherits OPUS.UI.General.frmBase

End Class
End Namespace
