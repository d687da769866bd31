Imports System.Windows.Forms
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Entities.Eprescription
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.EventArg

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Private Functions"














#End Region

End Class
