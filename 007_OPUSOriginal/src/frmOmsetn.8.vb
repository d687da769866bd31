#Region "Imports"

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Data
Imports System.Linq
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports OPUS.Data.DataKonv
Imports OPUS.DataAccess.Main
Imports OPUS.DataAccess.Main.Common
Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation
Imports OPUS.Resources
Imports OPUS.UI.General
Imports ADODB
Imports OPUS.Preferences
Imports OPUS.Global.SystemSettings
Imports OPUS.Common.Logging
Imports OPUS.BusinessLogic.DA

#End Region

Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase

#Region "Private Methods"

#End Region

End Class
