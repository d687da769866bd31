Partial Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase

End Class
