Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.UI.Main
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.ePhorte
Imports GalbemexLink
Imports GalbemexLink.Client
Imports OPUS.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "NAV"

#End Region
End Module
