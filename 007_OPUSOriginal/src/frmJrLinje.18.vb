Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Main
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.EventArg
Imports OPUS.UI.Main

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


























End Class
