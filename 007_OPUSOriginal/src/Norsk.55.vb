Imports Microsoft.VisualBasic.Compatibility
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General

Partial Public Module Norsk

End Module
