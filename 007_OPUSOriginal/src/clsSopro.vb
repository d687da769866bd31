Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Class clsSopro

End Class
