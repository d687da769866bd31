Partial Class frmIsTrygdSoknad
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Public WithEvents chkPasientSamtykke As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkVedtakTilsagn As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboDatoVedtakTilsagn As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents Line3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame17 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents chkHjemmesykepleie As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtAnmerkninger As OPUS.UI.General.OpusTextBox
    Public WithEvents cboTannhelse As OPUS.UI.General.OpusComboBox
    Public WithEvents chkMedfodtLidelse As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboMunnhygiene As OPUS.UI.General.OpusComboBox
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents lblTannhelseFørSykdom As OPUS.UI.General.OpusLabel
    Public WithEvents lblMunnhygiene As OPUS.UI.General.OpusLabel
    Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtBehAlternativer As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtVedlegg As OPUS.UI.General.OpusTextBox
    Public WithEvents _chkVedlegg_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkVedlegg_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkVedlegg_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkVedlegg_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents lblAndreVedlegg As OPUS.UI.General.OpusLabel
    Public WithEvents Frame4 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As OPUS.UI.General.OpusTabControl
    Public WithEvents txtBeskrivelse As OPUS.UI.General.OpusTextBox
    Public WithEvents dtDatoSkade As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents lblBeskrivelse As OPUS.UI.General.OpusLabel
    Public WithEvents lblDatoSkade As OPUS.UI.General.OpusLabel
    Public WithEvents Frame10 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab2_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtTilstandVedUS As OPUS.UI.General.OpusTextBox
    Public WithEvents lblTilstand As OPUS.UI.General.OpusLabel
    Public WithEvents Frame11 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab2_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents chkDefekt As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkEndo As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtDefekt As OPUS.UI.General.OpusTextBox
    Public WithEvents txtEndo As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame12 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab2_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents txtTannforhold As OPUS.UI.General.OpusTextBox
    Public WithEvents lblTannforhold As OPUS.UI.General.OpusLabel
    Public WithEvents Frame13 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab2_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents txtKonsBeh As OPUS.UI.General.OpusTextBox
    Public WithEvents lblKonsBeh As OPUS.UI.General.OpusLabel
    Public WithEvents Frame7 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab3_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtProtetikk As OPUS.UI.General.OpusTextBox
    Public WithEvents lblProtetikk As OPUS.UI.General.OpusLabel
    Public WithEvents Frame8 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab3_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtKroneBro As OPUS.UI.General.OpusTextBox
    Public WithEvents lblKroneBro As OPUS.UI.General.OpusLabel
    Public WithEvents Frame9 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab3_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents txtKjeveskader As OPUS.UI.General.OpusTextBox
    Public WithEvents lblKjeveskader As OPUS.UI.General.OpusLabel
    Public WithEvents Frame15 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab3_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents txtOppgave As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame16 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab3_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents txtMerknader As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame19 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab3_TabPage5 As System.Windows.Forms.TabPage
#End Region

End Class
