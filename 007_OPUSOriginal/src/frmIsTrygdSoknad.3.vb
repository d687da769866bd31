Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmIsTrygdSoknad
	Inherits OPUS.UI.General.frmBase
	
	
End Class
