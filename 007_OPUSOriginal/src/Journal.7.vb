Option Strict Off
Option Explicit On

Imports ADODB


Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA

Imports OPUS.UI.General


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase


End Class
