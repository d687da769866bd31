Imports System.Text
Imports log4net
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase










End Class
