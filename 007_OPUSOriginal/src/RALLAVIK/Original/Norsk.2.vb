Imports OPUS.Original
Imports System.Runtime.InteropServices
Imports ADODB
Imports DataDynamics.ActiveReports.Export.Pdf
Imports Microsoft.VisualBasic.Compatibility
Imports RALLAVIK.KasseImportering
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports RALLAVIK.BusinessLogicLayer
Imports OPUS.GalbemexLink
Imports OPUS.Original.Components
Imports OPUS.Kassa
Imports Rallavik.ERecept

Namespace Global.OPUS.Original
    Partial Public Module Norsk


    End Module
End Namespace
