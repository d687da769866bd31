Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports Rallavik.ERecept
Imports OPUS.UI.Main
Imports OPUS.UI.General.DataPropertyExtensions
Imports ADODB
Imports log4net
Imports Rallavik.BusinessLogic.BRecall
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase

	'UPGRADE_NOTE: ComctlLib.ListItem er oppgradert til Inherits. Klikk for å få flere detaljer.
	'UPGRADE_NOTE: MSChart20Lib.MSChart er oppgradert til Inherits. Klikk for å få flere detaljer.

#Region "Non designer references, variables, etc"


#End Region
End Class
