Option Strict Off
Option Explicit On

Imports ActiveReports.Export.Pdf
Imports OPUS.Resources
Imports OPUS.BUS.ERecept
Imports OPUS.Kasse
Imports OPUS.Data.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura

End Module
