Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
	

End Class
