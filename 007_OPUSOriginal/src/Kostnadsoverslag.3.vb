Imports OPUS.BusinessLogic
Imports OPUS.Rome.Service
Imports OPUS.Common
Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.Rome.WebService.CaretTakerService
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase

    Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid




End Class
