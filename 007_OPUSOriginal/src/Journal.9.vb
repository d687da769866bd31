#Region " Imports "

Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Globalization
Imports OPUS.Global
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Enums
Imports Rallavik.AutoReader
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility.VB6

#End Region


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region " Methods "


#End Region

End Class
