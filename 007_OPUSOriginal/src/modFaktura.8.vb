Option Strict Off
Option Explicit On

Imports ADODB
Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Module modFaktura



End Module
