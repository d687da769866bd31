Partial Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

End Class
