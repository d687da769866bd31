Imports OPUS.UI.General.CboItemOpus
Imports OPUS.UI.General
Imports OPUS.Main.Helper
Imports OPUS.Main

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase



End Class
