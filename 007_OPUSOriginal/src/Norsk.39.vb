Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General

Partial Public Module Norsk


#Region "No trygderefusjon skjema 20"

#End Region

End Module
