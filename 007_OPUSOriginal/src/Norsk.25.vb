Option Strict Off
Option Explicit On

Imports System.IO.StringWriter
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General

Imports Opus.kvitteringsutskrift
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "Report Functions"

#End Region

End Module
