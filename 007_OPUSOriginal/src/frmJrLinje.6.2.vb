Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports OPUS.Data.Main
Imports System.Windows.Forms.DataVisualization.Charting
Imports OPUS.Global

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


End Class
