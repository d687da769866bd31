Partial Class frm_Tekniker
	Inherits OPUS.UI.General.frmBase
	
    Public WithEvents Tann As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents Tann1 As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents Tann2 As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents cmdTann As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdTekster As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblTann As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents optKjonn As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ctl_Tenner As AxNorveRen.Axctl_Tenner
    Public WithEvents optValg As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
End Class
