#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Global.OpusGlobal
Imports Patientregister.Global
Imports ADODB
Imports OPUS.Data.Main
Imports OPUS.Data.DataKonv
Imports OPUS.Global.Global
Imports OPUS.Original.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Facade
Imports OPUS.BusinessLogic.Facade.Economy
Imports OPUS.Main
#End Region

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase
#Region "Devis"
#Region "Functions"
#End Region
#End Region

End Class
