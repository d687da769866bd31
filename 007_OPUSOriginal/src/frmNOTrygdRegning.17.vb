Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Norsk = OPUS.Original.Rome.Norsk

Partial Friend Class frmNOTrygdRegning
	Inherits frmBase

#Region "Functions"
#End Region
End Class
