Imports OPUS.Filer
Imports OPUS.UI.General
Imports vb = Microsoft.VisualBasic
Imports ado = ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Math
Imports DataDynamics.ActiveReports
Imports OPUS.Original.Norsk

Partial Public Module Norsk


End Module
