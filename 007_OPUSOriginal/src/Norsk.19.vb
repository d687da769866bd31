Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Public Module Norsk

#Region "--- Trygderefusjon"


#End Region

End Module
