Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk

    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Samleregning NAV 05.22
    ''' </summary>
    ''' <param name="FaktID">ID for samleregning som skal skrives ut</param>
    ''' <param name="PrintRpt">True hvis utskrift skal settes i gang</param>
    ''' <param name="TOCnode">True hvis det skal kobles opp mot en TOC</param>
    ''' <returns>Rapportobjektet som er generert</returns>
    ''' <remarks>
    ''' Brukere: MAL SKRIVREGNING
    ''' </remarks>
    ''-------------------------------------------------------------------------------

End Module
