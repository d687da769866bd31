Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase














End Class
