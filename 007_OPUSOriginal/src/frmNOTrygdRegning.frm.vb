Option Strict Off
Option Explicit On

Imports ADODB
Imports Rallavik.BusinessLogic
Imports DataDynamics.ActiveReports
Imports OPUS.Kassa

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase


End Class
