Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
End Class
