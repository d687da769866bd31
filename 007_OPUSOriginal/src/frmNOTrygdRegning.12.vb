Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase
#Region "Form variables"

#End Region

End Class
