Imports ADODB
Imports System.Runtime.InteropServices
Imports OPUS.OpusKassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

End Class
