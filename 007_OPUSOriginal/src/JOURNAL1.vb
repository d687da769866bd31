Imports System.Math
Imports ADODB
Imports OPUS.Original.MainOpus
Imports Opus.Original.Utils
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module JOURNAL1


End Module
