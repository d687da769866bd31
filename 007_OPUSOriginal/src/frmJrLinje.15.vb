Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Rutiner for beregning av priser"

#Region "Rutiner for frikort"



#End Region

#End Region


End Class
