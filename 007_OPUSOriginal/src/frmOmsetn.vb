Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.DatabaseQuery
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web.ApplicationServices
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Rome.Service
Imports OpusBusinessLogicServices = OPUS.BusinessLogic.Services
Imports OPUS.BusinessLogic.Services
Imports OPUS.Main
Imports OPUS.GalbemexLink
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase
    Public WithEvents cmdEvlevan As OPUS.UI.General.OpusButton
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents chkEjRefDato As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboKlinikk As OPUS.UI.General.OpusComboBox
    Public WithEvents cmdHistorik As OPUS.UI.General.OpusButton
    Public WithEvents chkTOM As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkVisDag As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkVisNavn As OPUS.UI.General.OpusCheckBox
    Public WithEvents KlinikkOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents FellesOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents EgetOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents LukkPB As OPUS.UI.General.OpusButton
    Public WithEvents OverførPB As OPUS.UI.General.OpusButton
    Public WithEvents VelgPB As OPUS.UI.General.OpusButton
    Public WithEvents cboDato_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDato_0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblKlinikk As OPUS.UI.General.OpusLabel
    Public WithEvents _lbl_1 As OPUS.UI.General.OpusLabel
    Public WithEvents cmdSettings As OPUS.UI.General.OpusButton
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
    Public WithEvents TotInnL As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents BottomPanel As System.Windows.Forms.Panel
    Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents btnAgresso As OPUS.UI.General.OpusButton

    Dim arrGrid As New OPUSXarrayDB
    Dim _IsInitialized As Boolean = False
    Private _opusGlobal As OPUS.[Global].OpusGlobal = OPUS.[Global].OpusGlobal.Instance()
    Dim splitSIEFiles As Boolean = False
    Dim checkTransactionIsOk As Boolean = False
    Dim bKassadagbok As Boolean = False
    Dim _dummyEcoExportFileCreated As Boolean = False
    Dim _useKassadagbok As Boolean = True
    Dim _isAuthenticated As Boolean = False
    Private _IsAutomaticAgressoExport As Boolean = False
    Private Property IsAutomaticAgressoExport() As Boolean
        Get
            Return _IsAutomaticAgressoExport
        End Get
        Set(value As Boolean)
            _IsAutomaticAgressoExport = value
        End Set
    End Property
    Private _IsAutomaticEcoExport As Boolean = False
    Private Property IsAutomaticEcoExport() As Boolean
        Get
            Return _IsAutomaticEcoExport
        End Get
        Set(value As Boolean)
            _IsAutomaticEcoExport = value
        End Set
    End Property

    Private _adoCommandTimeout As Integer = 200
    Private _ecoExportFilePrefix As String = ""

    Private Sub GetKassadagbokSetting()
        ' Outside this case _useKassadagbok stays True and cmdEvlevan keeps its designer visibility.
        If OpusLang = 1 And GlbUseKasseDagbok Then
            Dim accounts As New clsAccounts
            accounts.GetByAccountingID(pubCID)

            _useKassadagbok = accounts.UseDailyCashRecord
            cmdEvlevan.Visible = _useKassadagbok
        End If
    End Sub
    ''' <summary>
    ''' Only the end date is wired here; picking it turns on the "to" date option.
    ''' </summary>
    Private Sub cboDato_Change(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cboDato_1.ValueChanged

        chkTOM.CheckState = System.Windows.Forms.CheckState.Checked

    End Sub

    Private Sub chkVisDag_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkVisDag.CheckStateChanged

        ' Showing per day and showing names exclude each other, so names are cleared and locked
        ' while per day is on.
        If chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkVisNavn.Enabled = False
        Else
            chkVisNavn.Enabled = True
        End If

    End Sub



End Class
