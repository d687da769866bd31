Partial Class frmJrLinje
	Inherits OPUS.UI.General.frmBase
#Region " Windows Form Generated code "
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents lblRefTekst As System.Windows.Forms.Label
	Public WithEvents lblTakstNr As System.Windows.Forms.Label
	Public WithEvents lblEgen As System.Windows.Forms.Label
    Public WithEvents fraNoTrygdRef As System.Windows.Forms.GroupBox
    Public WithEvents lblCoverageLock As OPUS.UI.General.OpusLabel
    Public WithEvents btnEeaFillInPersonalia As OPUS.UI.General.OpusButton
    Public WithEvents fraPrescrDate As System.Windows.Forms.GroupBox
    Public WithEvents chkAmountOnlyOnce As System.Windows.Forms.CheckBox
    Public WithEvents _chk_2 As System.Windows.Forms.CheckBox
    Public WithEvents chk99 As System.Windows.Forms.CheckBox
    Public WithEvents pbTimetakster As OPUS.UI.General.OpusButton
    Public WithEvents pbForhåndslagre As OPUS.UI.General.OpusButton
    Public WithEvents pbVisForhåndslagring As OPUS.UI.General.OpusButton
    Public WithEvents _chk_1 As System.Windows.Forms.CheckBox
    Public WithEvents pbRegbilde As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents chkFakturerad As System.Windows.Forms.CheckBox
    Public WithEvents txtTandTeknik As System.Windows.Forms.TextBox
    Public WithEvents optPriceType1 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType2 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType3 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType4 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType0 As System.Windows.Forms.RadioButton
    Public WithEvents chkBrukFulltHon As System.Windows.Forms.CheckBox
    Public WithEvents lTimetakst As System.Windows.Forms.Label
    Public WithEvents lblPriceType1 As System.Windows.Forms.Label
    Public WithEvents lblPat As System.Windows.Forms.Label
    Public WithEvents lblDKSFU As System.Windows.Forms.Label
    Public WithEvents lblDKdanmark As System.Windows.Forms.Label
    Public WithEvents lblMoms As System.Windows.Forms.Label
    Public WithEvents lblTandTeknik As System.Windows.Forms.Label
    Public WithEvents lblTreatmentDate As System.Windows.Forms.Label
    Public WithEvents lblDiscount As System.Windows.Forms.Label
    Public WithEvents lMin As System.Windows.Forms.Label
    Public WithEvents lblPriceType2 As System.Windows.Forms.Label
    Public WithEvents lblPriceType3 As System.Windows.Forms.Label
    Public WithEvents lblPriceType4 As System.Windows.Forms.Label
#End Region
End Class
