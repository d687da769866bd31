Imports Rallavik.BusinessLogic.BLPatComm
Imports Rallavik.AutoReader
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.GalbemexLink
Imports Rallavik.ERecept
Imports OPUS.Kassa

Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase
End Class
