Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Main
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports System.Drawing.Printing

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Buttons"

#End Region


End Class
