Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.General.Functions
Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase


End Class
