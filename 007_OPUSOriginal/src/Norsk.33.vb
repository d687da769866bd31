Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk


End Module
