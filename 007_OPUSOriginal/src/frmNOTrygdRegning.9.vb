Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
	Inherits frmBase

End Class
