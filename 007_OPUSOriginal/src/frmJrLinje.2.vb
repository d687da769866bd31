#Region "Imports"

Imports OPUS.Original.DataKonv
Imports OPUS.Global
Imports OPUS.Original.OpusGlobalExtensions.RecordSettingExtension
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.Original.CrystalReports
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.RT
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.RKSV
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.ISurembo
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.Bua
Imports OPUS.BusinessLogic.ePassasje
Imports OPUS.Kassa
Imports OPUS.DataAccess.Main.GalbemexLink
Imports OPUS.DataAccess.Main.Helfo

#End Region

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

#Region "Declarations"

#End Region

End Class
