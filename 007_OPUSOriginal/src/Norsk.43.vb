Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports OPUS.Helfo.RTF
Imports OPUS.Original.JOURNAL1
Imports OPUS.BusinessRule
Imports OPUS.BusinessRule.AutoReader

Partial Module Norsk

#Region "NAV Refusjonsblankett"



#End Region

End Module
