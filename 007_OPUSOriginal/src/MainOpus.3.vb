Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports Infragistics.Win
Imports System.Data.SqlClient
Imports Norsk
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Public Module MainOpus

    Public FakturaOption As String
    Public SamlRakCurrentProviderNo As String
    ''' <summary>
    ''' Stays Nothing outside a provider pass. It is set to Nothing at the start of each scheme year
    ''' and after each pass ends or fails.
    ''' </summary>
    Public SamlRakProviderList As System.Collections.ArrayList

#Region "Fakturering"
#End Region

End Module
