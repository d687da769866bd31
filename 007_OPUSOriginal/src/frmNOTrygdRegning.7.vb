Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
    
    
End Class
