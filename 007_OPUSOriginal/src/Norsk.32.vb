Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module Norsk

End Module
