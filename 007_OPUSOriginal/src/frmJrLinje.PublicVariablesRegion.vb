Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Journal.Treatment

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Public Variables"
#End Region










End Class
