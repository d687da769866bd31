Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic
Imports System.Security.Cryptography
Imports OPUS.Builders
Imports OPUS.Rules
Imports OPUS.UI.General
Imports OpusGlobal.Utilities
Imports OPUS.BedriftsData
Imports Rallavik.ERecept
Imports DataDynamics.ActiveReports
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "Samleregning Rpts VB6 July 2012"


#End Region

End Module
