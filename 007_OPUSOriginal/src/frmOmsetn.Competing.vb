' Competing copies of frmOmsetn members: each member here stands again in frmOmsetn.vb or frmOmsetn.Designer.vb (the
' fields; arrGrid with its New in frmOmsetn.vb; the two flags as properties with their backing fields in frmOmsetn.vb), and
' that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Public Class frmOmsetn
    Private Property IsAutomaticAgressoExport As Boolean
    Private Property IsAutomaticEcoExport As Boolean
	Private AdoConExp As ADODB.Connection
	Private arrGrid As OPUSXarrayDB
	Private bTransactionStarted As Boolean
	Private lngEcoExportID As Integer
    Private _opusSetting As OpusSetting
	Private splitSIEFiles As Boolean
	Private tempDateSIEFrom As Date
	Private tempDateSIETo As Date
	Private checkTransactionIsOk As Boolean
	Private SisteID As Integer
	Public WithEvents KlinikkOpt As OPUS.UI.General.OpusRadioButton
	Friend WithEvents SS As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
