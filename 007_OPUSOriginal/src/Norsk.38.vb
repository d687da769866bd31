Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.UI.General.PrintUI
Imports OPUS.BusinessLogic
Imports DataDynamics.ActiveReports
Partial Public Module Norsk


End Module
