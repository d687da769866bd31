Imports ADODB
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Original.frmNOTrygdRegning
Imports OPUS.Helfo
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    'Populerer grid med egnet data for aktuell refusjonstype


End Class
