#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Web
Imports System.Data.SqlClient
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.GalbemexLink
Imports System.Data.OleDb

#End Region

Partial Public Module Norsk
#Region "Samlerekninger"


#End Region
End Module
