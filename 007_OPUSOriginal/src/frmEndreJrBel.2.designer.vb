Partial Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase

End Class
