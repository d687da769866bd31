Option Strict Off
Option Explicit On

Imports OPUS.AutoReader
Imports OPUS.UI.General
Imports Infragistics.Win.UltraWinGrid
Imports OPUS.Rome.Service
Imports Rallavik.ERecept
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase



End Class
