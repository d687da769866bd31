Partial Public Class frmCfgAccLink
    Inherits OPUS.UI.General.frmBase

#Region "Get/Set -----------------------------------------------------------------------------------------------"

#End Region

End Class
