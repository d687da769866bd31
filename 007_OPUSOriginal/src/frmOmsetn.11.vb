#Region "Imports"

Imports System.IO
Imports ADODB
Imports OPUS.BusinessLogic
Imports OPUS.General
Imports OPUS.UI.General
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region
Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

#Region "Functions"

#End Region

End Class
