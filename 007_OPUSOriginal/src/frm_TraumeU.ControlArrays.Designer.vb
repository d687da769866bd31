Partial Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase
    Public WithEvents lblSensibilitet As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblSublukasjon As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblTann As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblUndersok As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents SideScroll As System.Windows.Forms.HScrollBar
    Public WithEvents txtRontgen As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
