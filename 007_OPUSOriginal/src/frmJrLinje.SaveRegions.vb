Imports Microsoft.VisualBasic.Compatibility
Imports System.Diagnostics.Debug
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.Data.Treatment
Imports OPUS.UI.Main
Imports OPUS.Data.Common
Imports OPUS.Data.Journal.Dialog
Imports OPUS.Data.Journal
Imports OPUS.Data.Price
Imports OPUS.Global

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Lagre rensing"
#End Region

#Region "Sett Funktjon For Å Generere Rensing-Tekst"
#End Region

#Region "Set Rensing"
#End Region


#Region "Sett timepriser"
#End Region


#Region "Funksjon for å lagre data"
#End Region

#Region "Aksepter ny behandlingsperiode"



#End Region

End Class
