Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.Main
Imports OPUS.UI.General
Imports OPUS.GalbemexLink
Imports OPUS.Helfo
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

End Class
