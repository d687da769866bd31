Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase







End Class
