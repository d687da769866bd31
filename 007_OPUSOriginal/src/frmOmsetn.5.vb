Imports OPUS.BusinessLogic
Imports ErrorHandling
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Kassa
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility


Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

#Region " Member Variables "

#End Region



#Region "Eco export"

#End Region '#Region "Eco export"

#Region " Export "

#End Region

#Region " Sie Export "


#End Region

End Class
