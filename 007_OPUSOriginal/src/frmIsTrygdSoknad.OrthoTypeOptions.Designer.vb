Partial Class frmIsTrygdSoknad
    Inherits OPUS.UI.General.frmBase

    Public WithEvents optTypeOrtho As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
End Class
