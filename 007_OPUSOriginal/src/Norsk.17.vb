Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General

Partial Public Module Norsk


End Module
