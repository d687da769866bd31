Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.GalbemexLink
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

End Class
