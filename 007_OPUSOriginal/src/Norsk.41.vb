Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.UI.General
Imports System.Collections.Generic
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.Linq
Imports System.Web
Imports OPUS.Original.ExportRecord
Imports Rallavik.ERecept
Imports OPUS.Helfo
Imports OPUS.BusinessLogic
Partial Public Module Norsk
	


End Module
