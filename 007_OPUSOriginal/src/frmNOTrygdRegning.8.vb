Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmNOTrygdRegning
	Inherits Global.OPUS.UI.General.frmBase


End Class
