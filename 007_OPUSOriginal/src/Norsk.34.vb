Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General.PrintUI
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Module Norsk


End Module
