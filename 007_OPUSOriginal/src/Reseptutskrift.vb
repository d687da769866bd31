Imports System
Imports OPUS.UI.Utility
Imports OPUS.CData
Imports OPUS.Main
Imports OPUS.Main.Opus4
Imports OPUS.Rome.Service

Imports OPUS.Helfo
Imports OPUS.Helfo.M1
Imports OPUS.Main.BusinessLogic
Imports OPUS.Service.Helpers
Imports OPUS.ROMEService.Service1.InteractionService

Imports Rallavik.ERecept
Imports ActiveReports.Document

Imports log4net

Imports OPUS.BasicJournal
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports OPUS.UI.General


Imports OPUS.Kassa.PharmacyPOS
Imports OPUS.Kassa.PharmacyPOS.enums

Partial Friend Class Reseptutskrift
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Iceland groupbox"
    ''' <summary>
    ''' These fields are declared Friend WithEvents, so any handler on them with a Handles clause is
    ''' attached whenever a control instance is assigned to the field, and is moved to the new
    ''' instance if the field is reassigned.
    ''' </summary>
    Friend WithEvents txtQuantity1 As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtFormOfMedicine1 As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblInstructions1 As OPUS.UI.General.OpusLabel
    Friend WithEvents GroupBox4 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents txtInstructions2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblInstructions2 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtQuantity2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtStrength2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtFormOfMedicine2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtNameOfMedicine As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblQuantity2 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblStrength2 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblFormOfMedicine2 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblNameOfMedicine2 As OPUS.UI.General.OpusLabel
    Friend WithEvents chkServeoption4 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkServeoption1 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents txtServeroption2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtServeoption3 As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblServeoption2 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblServeoption3 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblValidDate As OPUS.UI.General.OpusLabel
    Friend WithEvents dtmValidDate As OPUS.UI.General.OpusDateTimePicker
#End Region
    ''' <summary>
    ''' cboPrescriptionLists sits outside the region and uses the same Friend WithEvents pattern, so
    ''' any code in the assembly can reach it.
    ''' </summary>
    Friend WithEvents cboPrescriptionLists As OPUS.UI.General.OpusComboBox
    Friend WithEvents lblPrescriptions As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPrescriptionLists As OPUS.UI.General.OpusLabel
    Friend WithEvents pnlNorgeMain As OPUS.UI.General.OpusPanel
    Friend WithEvents pnlFooter As OPUS.UI.General.OpusPanel
    ''' <summary>
    ''' The Fi-prefixed check boxes and text boxes are fields only here; their values are read or
    ''' set wherever the form handles them.
    ''' </summary>
    Friend WithEvents txtFiReasonOtherCause As OPUS.UI.General.OpusTextBox
    Friend WithEvents chkFiReasonOtherCause As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiReasonSpecialPermit As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiReasonUrgentTreatment As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiReasonTechnicalDisturbance As OPUS.UI.General.OpusCheckBox
    Friend WithEvents lblFiReason As OPUS.UI.General.OpusLabel
    Friend WithEvents chkFiAboutBanOnReplacement As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiAboutStartUsing As OPUS.UI.General.OpusCheckBox
    Friend WithEvents lblFiAbout As OPUS.UI.General.OpusLabel
    Friend WithEvents txtFiAboutProhibitionOfRenewal As OPUS.UI.General.OpusTextBox
    Friend WithEvents chkFiAboutProhibitionOfRenewal As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiAboutDoseDispensing As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiAboutContinuousMedication As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkFiAboutNoteSIC As OPUS.UI.General.OpusCheckBox

    ''' <summary>
    ''' A class-level ADODB Recordset, so one record set is shared by every method of Reseptutskrift
    ''' rather than held per call; being Private, code outside this class cannot reach it.
    ''' </summary>
    Private _receiptDS As ADODB.Recordset

    ''' <summary>
    ''' As a String field it holds Nothing, not an empty string, until it is assigned, so code
    ''' reading it must allow for Nothing.
    ''' </summary>
    Private _resNotConnectedToActiveEmployee As String

#Region "PrescrItem-class"
#End Region

#Region "Norway"
    'Norway: global variables
#End Region

End Class
