Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.BusinessLogic
Imports OPUS.Rome.Service
Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

#Region "Properties"
#End Region





End Class
