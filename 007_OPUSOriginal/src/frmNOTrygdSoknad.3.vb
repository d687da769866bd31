Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdSoknad
	Inherits OPUS.UI.General.frmBase
	
	
End Class
