Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module Norsk


End Module
