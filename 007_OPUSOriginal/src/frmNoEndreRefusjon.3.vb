Imports System.Resources
Imports OPUS.UI.General
Imports System.Data.SqlTypes
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Filled by HentNoTrRef from the matched rate row. Each field keeps its last value when a
    ''' lookup finds nothing.
    ''' </summary>
    Private m_lNoOffHon1L As Double
    Private m_lNoOffHon1M As Double
    Private m_lNoOffHon1H As Double
    Private m_lNoOffHon1E As Double
    Private m_lNoOffTimeHon1 As Double
    Private m_lNoOffRef1 As Double
    Private m_lNoOffHon2L As Double
    Private m_lNoOffHon2M As Double
    Private m_lNoOffHon2H As Double
    Private m_lNoOffHon2E As Double
    Private m_lNoOffTimeHon2 As Double




End Class
