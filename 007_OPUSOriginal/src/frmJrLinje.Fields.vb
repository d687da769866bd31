' Holds the state of a form that derives from frmBase, spread across partial class files. It
' declares designer controls, flags, numeric rate fields, a date, an ADODB recordset and stored
' strings, and code elsewhere in the class reads and writes them. Nothing here runs or sets a
' value, so every field starts at its type's default.
Imports System.Threading
Imports Norsk.OpusNInsuranceSystem
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.Helpers.Security
Imports OPUS.Original.Utilities
Imports OPUS.UI.Dental.Services
Imports OPUS.UI.General

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' These Boolean flags start as False until other code in the class sets them.
    ''' </summary>
    Private acceptedZeroKelaCompensation As Boolean
    Private sv3ConnectionArgs As OpenConnectToSv3ItemEventArgs
    Private _treatmentGuidFi As Guid

    Private _loadedPricelistIndex As Integer
    Private _displayedWarningChangePricelist As Boolean

    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses in other parts of the partial
    ''' class can bind to them, and assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Button1 As OpusButton
    Friend WithEvents txtRules As OpusTextBox
    Private _treatment As Guid
    Friend WithEvents grpSfNumber As OpusGroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblSFNo As OpusLabel
    Friend WithEvents txtSFNo As OpusTextBox
    Friend WithEvents btnGetDentist As OpusButton
    Friend WithEvents btnGetSpecialist As OpusButton
    Friend WithEvents frameExaminationInterval As OpusGroupBox
    Friend WithEvents optExaminationInterval1Year As OpusRadioButton
    Friend WithEvents optExaminationInterval2Years As OpusRadioButton
    Friend WithEvents lblExaminationPurpose As OpusLabel
    Friend WithEvents rbDiseaseYes As OpusRadioButton
    Friend WithEvents rbDiseaseNo As OpusRadioButton
    Friend WithEvents grpSv3Finland As OpusGroupBox
    Friend WithEvents txtSv3Connection As OpusTextBox
    Friend WithEvents btnSv3Connect As OpusButton
    Private _nbrOftreatments As Integer
    ''' <summary>
    ''' This is a nullable Date, so it is Nothing until assigned, and readers must check HasValue
    ''' before using Value.
    ''' </summary>
    Public ReferralDate As Date?

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field is public, so code outside the form can read and change it directly.
    ''' </summary>
    Public TnValgt As Boolean
    Private intChecked As Short ' Timevalg, Telegraf-felt
    Private strGreen As String 'To set correct treatment in On Going screen

    ' Finsk farge
    Private bMustEnterJaw As Boolean

    ' Coverage lock banner properties
    Private _treatmentChosen As Boolean

    ' No.: 130, 181, 254 (MinProps.MimJournUtfyllingsProfil = 4)
    Private bFormLoaded As Boolean
    ''' <summary>
    ''' Each name has its own As clause, so most of these m_l-prefixed fields are Double and can
    ''' hold fractions, and all of them start at 0.
    ''' </summary>
    Private m_lNoRefType As Integer, m_lNoOffHonL As Double, m_lNoOffHonM As Double
    Private m_lNoOffHonH As Double, m_lNoOffHonE As Double
    Private m_lNoOffTimeHon As Double, m_lNoOffRef As Double, m_lNoOffHon1L As Double, m_lNoOffHon1M As Double
    Private m_lNoOffHon1H As Double, m_lNoOffHon1E As Double, m_lNoOffTimeHon1 As Double, m_lNoOffRef1 As Double, m_lNoOffHon2L As Double, m_lNoOffHon2M As Double, m_lNoOffHon2H As Double, m_lNoOffHon2E As Double
    Private m_lNoOffTimeHon2 As Double
    Private m_lNoRefSatsOrto As Integer
    Private m_bDirekte As Boolean
    Private m_bFrikort As Boolean
    ''' <summary>
    ''' This Date starts at Date.MinValue until it is assigned.
    ''' </summary>
    Private m_dBehDato As Date
    Private m_bTekniker As Boolean
    Private m_dTekniker As Double
    Private m_lNoOffTimeTakst As Double

    Private bSettPriser As Boolean
    Private bEgenTakst As Boolean
    Private PasProsent As Integer
    ''' <summary>
    ''' This COM recordset stays Nothing until other code opens or assigns one.
    ''' </summary>
    Private rsTref As ADODB.Recordset
    Private Ref_ As Double
    Private Hon_ As Double
    Private MaterialText As String
    Private username As String
    Private password As String
    Private active As Boolean

End Class
