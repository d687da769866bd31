Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frm_Tekniker
	Inherits OPUS.UI.General.frmBase


End Class
