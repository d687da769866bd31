Option Strict Off
Option Explicit On


Imports C1.Win.C1TrueDBGrid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase


End Class
