Imports Rallavik.BusinessLogic
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    Public WithEvents cboAntall As OPUS.UI.General.OpusComboBox
    Public WithEvents txtDKdanmark As OPUS.UI.General.OpusTextBox
    Public WithEvents txtDKSFU As OPUS.UI.General.OpusTextBox
    Public WithEvents txtTandTeknik As OPUS.UI.General.OpusTextBox
    Public WithEvents txtMin As OPUS.UI.General.OpusComboBox
    Public WithEvents chkFrikort As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboRef As OPUS.UI.General.OpusComboBox
    Public WithEvents chkDirekte As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkTilleggSpesialist As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboTimeTillegg As OPUS.UI.General.OpusComboBox
    Public WithEvents cboRefOrto As OPUS.UI.General.OpusComboBox
    Public WithEvents cboDekning As OPUS.UI.General.OpusComboBox
    Public WithEvents lblRefTakstVerdi As OPUS.UI.General.OpusLabel
    Friend WithEvents dtpBehDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboBehTime As System.Windows.Forms.ComboBox
    Public WithEvents cmdFinnBehTid As OPUS.UI.General.OpusButton
    Public WithEvents cboNoTrygdetakst As OPUS.UI.General.OpusComboBox
    Public WithEvents cboTid As OPUS.UI.General.OpusComboBox
    Public WithEvents optPriceType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

    Public InsuranceSystem As Norsk.OpusNInsuranceSystem

    Private m_lNoRefType As Integer
    Private m_lNoOffTimeTakst As Double

    Private PasProsent As Integer

    Dim isDirtyDatoTid As Boolean

    Private Ref_, Hon_ As Double







End Class
