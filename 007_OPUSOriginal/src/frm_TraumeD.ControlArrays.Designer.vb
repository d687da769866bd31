Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase

    Public WithEvents Tann As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents cboP As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents dTann As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents dTekst As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents pTann As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents pTekst As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray

End Class
