Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase



End Class
