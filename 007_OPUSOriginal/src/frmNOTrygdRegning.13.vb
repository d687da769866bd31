Imports VB = Microsoft.VisualBasic
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

End Class
