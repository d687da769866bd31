Imports Microsoft.VisualBasic.Compatibility

Partial Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase


End Class
