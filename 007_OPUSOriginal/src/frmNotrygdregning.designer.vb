Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

#Region "Variable definitions"

    Friend PreventSaving As Boolean = False
    Private TilsagnQuestion As Boolean = False
    Private _WorkDate As String = ""
    Friend TaMedLinjer As Norsk.LinjeTyper = Norsk.LinjeTyper.IkkeTilbakefort
    Private ICDUpdate As Boolean = True
    Private uKurr As String = ""
    Private sBeh As String = ""

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtAnbefaltBeløpTilleggssøknad As OPUS.UI.General.OpusTextBox
    Public WithEvents txtAnbefaltBeløpTilsagn As OPUS.UI.General.OpusTextBox
    Public WithEvents chkTilleggssøknad As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkVedtakTilsagn As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboDatoVedtakTilsagn As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents cboDatoVedtakTilleggssøknad As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents cboEgenandelDato As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents lblEgenandelDato As OPUS.UI.General.OpusLabel
    Public WithEvents Line11 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Public WithEvents Line10 As OPUS.UI.General.OpusLabel
    Public WithEvents Label3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Line5 As OPUS.UI.General.OpusLabel
    Public WithEvents Line3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame4 As OPUS.UI.General.OpusGroupBox
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtSum2 As OPUS.UI.General.OpusTextBox
    Public WithEvents txtSum3 As OPUS.UI.General.OpusTextBox
    Public WithEvents txtSum4 As OPUS.UI.General.OpusTextBox
    Public WithEvents lblLinjer As OPUS.UI.General.OpusLabel
    Public WithEvents lblSum2 As OPUS.UI.General.OpusLabel
    Public WithEvents lblSum3 As OPUS.UI.General.OpusLabel
    Public WithEvents lblSum4 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame5 As OPUS.UI.General.OpusGroupBox
    Public WithEvents chkTimeMedEnSekretær As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkTimeMedEkstraSekretær As OPUS.UI.General.OpusCheckBox
    Public WithEvents Line7 As OPUS.UI.General.OpusLabel
    Public WithEvents Line6 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame6 As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtBeløpTidligereFakturert As OPUS.UI.General.OpusTextBox
    Public WithEvents chkDeloppgjør As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtDeloppgjørNummer As OPUS.UI.General.OpusTextBox
    Public WithEvents cboDatoForrigeDeloppgjør As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents Line9 As OPUS.UI.General.OpusLabel
    Public WithEvents lblTidligereFakturert As OPUS.UI.General.OpusLabel
    Public WithEvents Line8 As OPUS.UI.General.OpusLabel
    Public WithEvents Line2 As OPUS.UI.General.OpusLabel
    Public WithEvents Line1 As OPUS.UI.General.OpusLabel
    Public WithEvents lblOppgjørNr As OPUS.UI.General.OpusLabel
    Public WithEvents lblFakturaForrigeDeloppgjør As OPUS.UI.General.OpusLabel
    Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents lblPasAddresse As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasKommune As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasNavn As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasNavnTxt As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasAdresseTxt As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasKommuneTxt As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasPersNrTxt As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasPersNr As OPUS.UI.General.OpusLabel
    Public WithEvents txtForrigeTannlege As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdForrigeTannlege As OPUS.UI.General.OpusButton
    Public WithEvents txtTidlKommune As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdTidlKommune As OPUS.UI.General.OpusButton
End Class
