Option Strict Off
Option Explicit On

Imports OPUS.Original.Norsk
Imports OPUS.UI.General.UserMessage
Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.UI.General
Imports ADODB
Imports OPUS.UI.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

End Class
