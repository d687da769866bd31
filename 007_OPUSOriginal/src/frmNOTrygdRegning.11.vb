Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.UI.General
Imports Opus.Common
Imports Opus.Common.FieldDefinitions
Imports Opus.Common.Util
Imports OPUS.UI.Main
Imports OPUS.Common.Util.Ansatt
Imports OPUS.Common.UtenlandskOpphold
Imports OPUS.Common.Bilag

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
	
	
End Class
