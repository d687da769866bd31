Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General.PrintUI
Partial Public Module Norsk
    'Refusjon 16
End Module
