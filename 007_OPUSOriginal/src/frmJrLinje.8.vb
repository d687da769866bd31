#Region "Imports"

Imports System.Data.SqlClient
Imports System.Diagnostics.CodeAnalysis
Imports System.IO
Imports System.Text
Imports Infragistics.Win.UltraWinGrid
Imports log4net
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.Global
Imports OPUS.Rome.Service
Imports OPUS.UI.Dental.Services
Imports OPUS.UI.General
Imports Rallavik.ERecept
Imports Opus.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Public Class frmJrLinje
    Inherits frmBase

#Region "Private Methods"


#End Region

End Class
