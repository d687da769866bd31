' frmIsTrygdRegning's designer part (new): constructor, Dispose, the fields its code uses that no piece declared, and
' InitializeComponent with the controls that the form's code reads, in plain stacked frames (no .resx is read).
Partial Friend Class frmIsTrygdRegning
	Inherits OPUS.UI.General.frmBase
	Private components As System.ComponentModel.IContainer
	Public SoknID As Integer
	Private m_KanEndre As Boolean
	Private m_Dato As Date
	Private m_FrikortDato As Date
	Private m_Tekniker As Double
	Private m_Tid As Double
	Private m_Ref As Double
	Private m_Egen As Double
	Private m_Hon As Double
	Private m_Tillegg As Integer
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents Label3 As OPUS.UI.General.OpusLabel
	Public WithEvents Label4 As OPUS.UI.General.OpusLabel
	Public WithEvents Line10 As OPUS.UI.General.OpusLabel
	Public WithEvents Line11 As OPUS.UI.General.OpusLabel
	Public WithEvents lblEgenandelDato As OPUS.UI.General.OpusLabel
	Public WithEvents cboEgenandelDato As OPUS.UI.General.OpusDateTimePickerNullable
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.lblPasNavn = New OPUS.UI.General.OpusLabel()
		Me.lblPasNavnTxt = New OPUS.UI.General.OpusLabel()
		Me.lblPasAddresse = New OPUS.UI.General.OpusLabel()
		Me.lblPasAdresseTxt = New OPUS.UI.General.OpusLabel()
		Me.lblPasKommune = New OPUS.UI.General.OpusLabel()
		Me.lblPasKommuneTxt = New OPUS.UI.General.OpusLabel()
		Me.lblPasPersNr = New OPUS.UI.General.OpusLabel()
		Me.lblPasPersNrTxt = New OPUS.UI.General.OpusLabel()
		Me.lblForrigeTannlege = New OPUS.UI.General.OpusLabel()
		Me.txtForrigeTannlege = New OPUS.UI.General.OpusTextBox()
		Me.cmdForrigeTannlege = New OPUS.UI.General.OpusButton()
		Me.lblTidlKommune = New OPUS.UI.General.OpusLabel()
		Me.txtTidlKommune = New OPUS.UI.General.OpusTextBox()
		Me.cmdTidlKommune = New OPUS.UI.General.OpusButton()
		Me.chkNyPasient = New OPUS.UI.General.OpusCheckBox()
		Me.lblICD10 = New OPUS.UI.General.OpusLabel()
		Me.txtICD10 = New OPUS.UI.General.OpusTextBox()
		Me.cmdGetICD10 = New OPUS.UI.General.OpusButton()
		Me.lblDiagnose = New OPUS.UI.General.OpusLabel()
		Me.txtDiagnose = New OPUS.UI.General.OpusTextBox()
		Me.lblEgenandelTK = New OPUS.UI.General.OpusLabel()
		Me.txtEgenandelTK = New OPUS.UI.General.OpusTextBox()
		Me.cmdGetEgenandelTK = New OPUS.UI.General.OpusButton()
		Me.lblEgenandelDato = New OPUS.UI.General.OpusLabel()
		Me.cboEgenandelDato = New OPUS.UI.General.OpusDateTimePickerNullable()
		Me.Line4 = New OPUS.UI.General.OpusLabel()
		Me.Line12 = New OPUS.UI.General.OpusLabel()
		Me.Line15 = New OPUS.UI.General.OpusLabel()
		Me.chkVedtakTilsagn = New OPUS.UI.General.OpusCheckBox()
		Me.cboDatoVedtakTilsagn = New OPUS.UI.General.OpusDateTimePickerNullable()
		Me.Label3 = New OPUS.UI.General.OpusLabel()
		Me.txtAnbefaltBeløpTilsagn = New OPUS.UI.General.OpusTextBox()
		Me.chkTilleggssøknad = New OPUS.UI.General.OpusCheckBox()
		Me.cboDatoVedtakTilleggssøknad = New OPUS.UI.General.OpusDateTimePickerNullable()
		Me.Label4 = New OPUS.UI.General.OpusLabel()
		Me.txtAnbefaltBeløpTilleggssøknad = New OPUS.UI.General.OpusTextBox()
		Me.Line10 = New OPUS.UI.General.OpusLabel()
		Me.Line11 = New OPUS.UI.General.OpusLabel()
		Me.chkDeloppgjør = New OPUS.UI.General.OpusCheckBox()
		Me.lblOppgjørNr = New OPUS.UI.General.OpusLabel()
		Me.txtDeloppgjørNummer = New OPUS.UI.General.OpusTextBox()
		Me.lblFakturaForrigeDeloppgjør = New OPUS.UI.General.OpusLabel()
		Me.cboDatoForrigeDeloppgjør = New OPUS.UI.General.OpusDateTimePickerNullable()
		Me.lblTidligereFakturert = New OPUS.UI.General.OpusLabel()
		Me.txtBeløpTidligereFakturert = New OPUS.UI.General.OpusTextBox()
		Me.Line1 = New OPUS.UI.General.OpusLabel()
		Me.Line2 = New OPUS.UI.General.OpusLabel()
		Me.Line8 = New OPUS.UI.General.OpusLabel()
		Me.Line9 = New OPUS.UI.General.OpusLabel()
		Me.chkTimeMedEnSekretær = New OPUS.UI.General.OpusCheckBox()
		Me.chkTimeMedEkstraSekretær = New OPUS.UI.General.OpusCheckBox()
		Me.Line6 = New OPUS.UI.General.OpusLabel()
		Me.Line7 = New OPUS.UI.General.OpusLabel()
		Me.lblLinjer = New OPUS.UI.General.OpusLabel()
		Me.lblSum2 = New OPUS.UI.General.OpusLabel()
		Me.txtSum2 = New OPUS.UI.General.OpusTextBox()
		Me.lblSum3 = New OPUS.UI.General.OpusLabel()
		Me.txtSum3 = New OPUS.UI.General.OpusTextBox()
		Me.lblSum4 = New OPUS.UI.General.OpusLabel()
		Me.txtSum4 = New OPUS.UI.General.OpusTextBox()
		Me.Frame2 = New OPUS.UI.General.OpusGroupBox()
		Me.Frame1 = New OPUS.UI.General.OpusGroupBox()
		Me.Frame6 = New OPUS.UI.General.OpusGroupBox()
		Me.Frame5 = New OPUS.UI.General.OpusGroupBox()
		Me.Frame3 = New OPUS.UI.General.OpusGroupBox()
		Me._optType_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_3 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_4 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_5 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_6 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_7 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_8 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_9 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_10 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_11 = New OPUS.UI.General.OpusRadioButton()
		Me._optType_12 = New OPUS.UI.General.OpusRadioButton()
		Me._optTypeOrtho_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optTypeOrtho_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optTypeOrtho_3 = New OPUS.UI.General.OpusRadioButton()
		Me._optTypeOrtho_4 = New OPUS.UI.General.OpusRadioButton()
		Me.Line13 = New OPUS.UI.General.OpusLabel()
		Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.cmdOK = New OPUS.UI.General.OpusButton()
		Me.cmdPrint = New OPUS.UI.General.OpusButton()
		Me.cmdCancel = New OPUS.UI.General.OpusButton()
		Me.optType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optTypeOrtho = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		CType(Me.optType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optTypeOrtho, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.lblPasNavn.Name = "lblPasNavn"
		Me.lblPasNavn.Location = New System.Drawing.Point(8, 18)
		Me.lblPasNavn.Size = New System.Drawing.Size(170, 21)
		Me.lblPasNavn.Text = "PasNavn"
		Me.Frame2.Controls.Add(Me.lblPasNavn)
		Me.lblPasNavnTxt.Name = "lblPasNavnTxt"
		Me.lblPasNavnTxt.Location = New System.Drawing.Point(188, 18)
		Me.lblPasNavnTxt.Size = New System.Drawing.Size(170, 21)
		Me.lblPasNavnTxt.Text = "PasNavnTxt"
		Me.Frame2.Controls.Add(Me.lblPasNavnTxt)
		Me.lblPasAddresse.Name = "lblPasAddresse"
		Me.lblPasAddresse.Location = New System.Drawing.Point(8, 42)
		Me.lblPasAddresse.Size = New System.Drawing.Size(170, 21)
		Me.lblPasAddresse.Text = "PasAddresse"
		Me.Frame2.Controls.Add(Me.lblPasAddresse)
		Me.lblPasAdresseTxt.Name = "lblPasAdresseTxt"
		Me.lblPasAdresseTxt.Location = New System.Drawing.Point(188, 42)
		Me.lblPasAdresseTxt.Size = New System.Drawing.Size(170, 21)
		Me.lblPasAdresseTxt.Text = "PasAdresseTxt"
		Me.Frame2.Controls.Add(Me.lblPasAdresseTxt)
		Me.lblPasKommune.Name = "lblPasKommune"
		Me.lblPasKommune.Location = New System.Drawing.Point(8, 66)
		Me.lblPasKommune.Size = New System.Drawing.Size(170, 21)
		Me.lblPasKommune.Text = "PasKommune"
		Me.Frame2.Controls.Add(Me.lblPasKommune)
		Me.lblPasKommuneTxt.Name = "lblPasKommuneTxt"
		Me.lblPasKommuneTxt.Location = New System.Drawing.Point(188, 66)
		Me.lblPasKommuneTxt.Size = New System.Drawing.Size(170, 21)
		Me.lblPasKommuneTxt.Text = "PasKommuneTxt"
		Me.Frame2.Controls.Add(Me.lblPasKommuneTxt)
		Me.lblPasPersNr.Name = "lblPasPersNr"
		Me.lblPasPersNr.Location = New System.Drawing.Point(8, 90)
		Me.lblPasPersNr.Size = New System.Drawing.Size(170, 21)
		Me.lblPasPersNr.Text = "PasPersNr"
		Me.Frame2.Controls.Add(Me.lblPasPersNr)
		Me.lblPasPersNrTxt.Name = "lblPasPersNrTxt"
		Me.lblPasPersNrTxt.Location = New System.Drawing.Point(188, 90)
		Me.lblPasPersNrTxt.Size = New System.Drawing.Size(170, 21)
		Me.lblPasPersNrTxt.Text = "PasPersNrTxt"
		Me.Frame2.Controls.Add(Me.lblPasPersNrTxt)
		Me.lblForrigeTannlege.Name = "lblForrigeTannlege"
		Me.lblForrigeTannlege.Location = New System.Drawing.Point(8, 114)
		Me.lblForrigeTannlege.Size = New System.Drawing.Size(170, 21)
		Me.lblForrigeTannlege.Text = "ForrigeTannlege"
		Me.Frame2.Controls.Add(Me.lblForrigeTannlege)
		Me.txtForrigeTannlege.Name = "txtForrigeTannlege"
		Me.txtForrigeTannlege.Location = New System.Drawing.Point(188, 114)
		Me.txtForrigeTannlege.Size = New System.Drawing.Size(170, 21)
		Me.Frame2.Controls.Add(Me.txtForrigeTannlege)
		Me.cmdForrigeTannlege.Name = "cmdForrigeTannlege"
		Me.cmdForrigeTannlege.Location = New System.Drawing.Point(8, 138)
		Me.cmdForrigeTannlege.Size = New System.Drawing.Size(30, 21)
		Me.cmdForrigeTannlege.Text = "..."
		Me.Frame2.Controls.Add(Me.cmdForrigeTannlege)
		Me.lblTidlKommune.Name = "lblTidlKommune"
		Me.lblTidlKommune.Location = New System.Drawing.Point(188, 138)
		Me.lblTidlKommune.Size = New System.Drawing.Size(170, 21)
		Me.lblTidlKommune.Text = "TidlKommune"
		Me.Frame2.Controls.Add(Me.lblTidlKommune)
		Me.txtTidlKommune.Name = "txtTidlKommune"
		Me.txtTidlKommune.Location = New System.Drawing.Point(8, 162)
		Me.txtTidlKommune.Size = New System.Drawing.Size(170, 21)
		Me.Frame2.Controls.Add(Me.txtTidlKommune)
		Me.cmdTidlKommune.Name = "cmdTidlKommune"
		Me.cmdTidlKommune.Location = New System.Drawing.Point(188, 162)
		Me.cmdTidlKommune.Size = New System.Drawing.Size(30, 21)
		Me.cmdTidlKommune.Text = "..."
		Me.Frame2.Controls.Add(Me.cmdTidlKommune)
		Me.chkNyPasient.Name = "chkNyPasient"
		Me.chkNyPasient.Location = New System.Drawing.Point(8, 186)
		Me.chkNyPasient.Size = New System.Drawing.Size(170, 21)
		Me.chkNyPasient.Text = "Ny pasient"
		Me.Frame2.Controls.Add(Me.chkNyPasient)
		Me.lblICD10.Name = "lblICD10"
		Me.lblICD10.Location = New System.Drawing.Point(188, 186)
		Me.lblICD10.Size = New System.Drawing.Size(170, 21)
		Me.lblICD10.Text = "ICD10"
		Me.Frame2.Controls.Add(Me.lblICD10)
		Me.txtICD10.Name = "txtICD10"
		Me.txtICD10.Location = New System.Drawing.Point(8, 210)
		Me.txtICD10.Size = New System.Drawing.Size(170, 21)
		Me.Frame2.Controls.Add(Me.txtICD10)
		Me.cmdGetICD10.Name = "cmdGetICD10"
		Me.cmdGetICD10.Location = New System.Drawing.Point(188, 210)
		Me.cmdGetICD10.Size = New System.Drawing.Size(30, 21)
		Me.cmdGetICD10.Text = "..."
		Me.Frame2.Controls.Add(Me.cmdGetICD10)
		Me.lblDiagnose.Name = "lblDiagnose"
		Me.lblDiagnose.Location = New System.Drawing.Point(8, 234)
		Me.lblDiagnose.Size = New System.Drawing.Size(170, 21)
		Me.lblDiagnose.Text = "Diagnose"
		Me.Frame2.Controls.Add(Me.lblDiagnose)
		Me.txtDiagnose.Name = "txtDiagnose"
		Me.txtDiagnose.Location = New System.Drawing.Point(188, 234)
		Me.txtDiagnose.Size = New System.Drawing.Size(170, 21)
		Me.Frame2.Controls.Add(Me.txtDiagnose)
		Me.lblEgenandelTK.Name = "lblEgenandelTK"
		Me.lblEgenandelTK.Location = New System.Drawing.Point(8, 258)
		Me.lblEgenandelTK.Size = New System.Drawing.Size(170, 21)
		Me.lblEgenandelTK.Text = "EgenandelTK"
		Me.Frame2.Controls.Add(Me.lblEgenandelTK)
		Me.txtEgenandelTK.Name = "txtEgenandelTK"
		Me.txtEgenandelTK.Location = New System.Drawing.Point(188, 258)
		Me.txtEgenandelTK.Size = New System.Drawing.Size(170, 21)
		Me.Frame2.Controls.Add(Me.txtEgenandelTK)
		Me.cmdGetEgenandelTK.Name = "cmdGetEgenandelTK"
		Me.cmdGetEgenandelTK.Location = New System.Drawing.Point(8, 282)
		Me.cmdGetEgenandelTK.Size = New System.Drawing.Size(30, 21)
		Me.cmdGetEgenandelTK.Text = "..."
		Me.Frame2.Controls.Add(Me.cmdGetEgenandelTK)
		Me.lblEgenandelDato.Name = "lblEgenandelDato"
		Me.lblEgenandelDato.Location = New System.Drawing.Point(188, 282)
		Me.lblEgenandelDato.Size = New System.Drawing.Size(170, 21)
		Me.lblEgenandelDato.Text = "EgenandelDato"
		Me.Frame2.Controls.Add(Me.lblEgenandelDato)
		Me.cboEgenandelDato.Name = "cboEgenandelDato"
		Me.cboEgenandelDato.Location = New System.Drawing.Point(8, 306)
		Me.cboEgenandelDato.Size = New System.Drawing.Size(170, 21)
		Me.Frame2.Controls.Add(Me.cboEgenandelDato)
		Me.Line4.Name = "Line4"
		Me.Line4.Location = New System.Drawing.Point(8, 330)
		Me.Line4.Size = New System.Drawing.Size(1, 1)
		Me.Frame2.Controls.Add(Me.Line4)
		Me.Line12.Name = "Line12"
		Me.Line12.Location = New System.Drawing.Point(8, 330)
		Me.Line12.Size = New System.Drawing.Size(1, 1)
		Me.Frame2.Controls.Add(Me.Line12)
		Me.Line15.Name = "Line15"
		Me.Line15.Location = New System.Drawing.Point(8, 330)
		Me.Line15.Size = New System.Drawing.Size(1, 1)
		Me.Frame2.Controls.Add(Me.Line15)
		Me.chkVedtakTilsagn.Name = "chkVedtakTilsagn"
		Me.chkVedtakTilsagn.Location = New System.Drawing.Point(8, 18)
		Me.chkVedtakTilsagn.Size = New System.Drawing.Size(170, 21)
		Me.chkVedtakTilsagn.Text = "Vedtak/tilsagn"
		Me.Frame1.Controls.Add(Me.chkVedtakTilsagn)
		Me.cboDatoVedtakTilsagn.Name = "cboDatoVedtakTilsagn"
		Me.cboDatoVedtakTilsagn.Location = New System.Drawing.Point(188, 18)
		Me.cboDatoVedtakTilsagn.Size = New System.Drawing.Size(170, 21)
		Me.Frame1.Controls.Add(Me.cboDatoVedtakTilsagn)
		Me.Label3.Name = "Label3"
		Me.Label3.Location = New System.Drawing.Point(8, 42)
		Me.Label3.Size = New System.Drawing.Size(170, 21)
		Me.Label3.Text = ""
		Me.Frame1.Controls.Add(Me.Label3)
		Me.txtAnbefaltBeløpTilsagn.Name = "txtAnbefaltBeløpTilsagn"
		Me.txtAnbefaltBeløpTilsagn.Location = New System.Drawing.Point(188, 42)
		Me.txtAnbefaltBeløpTilsagn.Size = New System.Drawing.Size(170, 21)
		Me.Frame1.Controls.Add(Me.txtAnbefaltBeløpTilsagn)
		Me.chkTilleggssøknad.Name = "chkTilleggssøknad"
		Me.chkTilleggssøknad.Location = New System.Drawing.Point(8, 66)
		Me.chkTilleggssøknad.Size = New System.Drawing.Size(170, 21)
		Me.chkTilleggssøknad.Text = "Tilleggssøknad"
		Me.Frame1.Controls.Add(Me.chkTilleggssøknad)
		Me.cboDatoVedtakTilleggssøknad.Name = "cboDatoVedtakTilleggssøknad"
		Me.cboDatoVedtakTilleggssøknad.Location = New System.Drawing.Point(188, 66)
		Me.cboDatoVedtakTilleggssøknad.Size = New System.Drawing.Size(170, 21)
		Me.Frame1.Controls.Add(Me.cboDatoVedtakTilleggssøknad)
		Me.Label4.Name = "Label4"
		Me.Label4.Location = New System.Drawing.Point(8, 90)
		Me.Label4.Size = New System.Drawing.Size(170, 21)
		Me.Label4.Text = ""
		Me.Frame1.Controls.Add(Me.Label4)
		Me.txtAnbefaltBeløpTilleggssøknad.Name = "txtAnbefaltBeløpTilleggssøknad"
		Me.txtAnbefaltBeløpTilleggssøknad.Location = New System.Drawing.Point(188, 90)
		Me.txtAnbefaltBeløpTilleggssøknad.Size = New System.Drawing.Size(170, 21)
		Me.Frame1.Controls.Add(Me.txtAnbefaltBeløpTilleggssøknad)
		Me.Line10.Name = "Line10"
		Me.Line10.Location = New System.Drawing.Point(8, 114)
		Me.Line10.Size = New System.Drawing.Size(1, 1)
		Me.Frame1.Controls.Add(Me.Line10)
		Me.Line11.Name = "Line11"
		Me.Line11.Location = New System.Drawing.Point(8, 114)
		Me.Line11.Size = New System.Drawing.Size(1, 1)
		Me.Frame1.Controls.Add(Me.Line11)
		Me.chkDeloppgjør.Name = "chkDeloppgjør"
		Me.chkDeloppgjør.Location = New System.Drawing.Point(8, 18)
		Me.chkDeloppgjør.Size = New System.Drawing.Size(170, 21)
		Me.chkDeloppgjør.Text = "Deloppgjør"
		Me.Frame6.Controls.Add(Me.chkDeloppgjør)
		Me.lblOppgjørNr.Name = "lblOppgjørNr"
		Me.lblOppgjørNr.Location = New System.Drawing.Point(188, 18)
		Me.lblOppgjørNr.Size = New System.Drawing.Size(170, 21)
		Me.lblOppgjørNr.Text = "OppgjørNr"
		Me.Frame6.Controls.Add(Me.lblOppgjørNr)
		Me.txtDeloppgjørNummer.Name = "txtDeloppgjørNummer"
		Me.txtDeloppgjørNummer.Location = New System.Drawing.Point(8, 42)
		Me.txtDeloppgjørNummer.Size = New System.Drawing.Size(170, 21)
		Me.Frame6.Controls.Add(Me.txtDeloppgjørNummer)
		Me.lblFakturaForrigeDeloppgjør.Name = "lblFakturaForrigeDeloppgjør"
		Me.lblFakturaForrigeDeloppgjør.Location = New System.Drawing.Point(188, 42)
		Me.lblFakturaForrigeDeloppgjør.Size = New System.Drawing.Size(170, 21)
		Me.lblFakturaForrigeDeloppgjør.Text = "FakturaForrigeDeloppgjør"
		Me.Frame6.Controls.Add(Me.lblFakturaForrigeDeloppgjør)
		Me.cboDatoForrigeDeloppgjør.Name = "cboDatoForrigeDeloppgjør"
		Me.cboDatoForrigeDeloppgjør.Location = New System.Drawing.Point(8, 66)
		Me.cboDatoForrigeDeloppgjør.Size = New System.Drawing.Size(170, 21)
		Me.Frame6.Controls.Add(Me.cboDatoForrigeDeloppgjør)
		Me.lblTidligereFakturert.Name = "lblTidligereFakturert"
		Me.lblTidligereFakturert.Location = New System.Drawing.Point(188, 66)
		Me.lblTidligereFakturert.Size = New System.Drawing.Size(170, 21)
		Me.lblTidligereFakturert.Text = "TidligereFakturert"
		Me.Frame6.Controls.Add(Me.lblTidligereFakturert)
		Me.txtBeløpTidligereFakturert.Name = "txtBeløpTidligereFakturert"
		Me.txtBeløpTidligereFakturert.Location = New System.Drawing.Point(8, 90)
		Me.txtBeløpTidligereFakturert.Size = New System.Drawing.Size(170, 21)
		Me.Frame6.Controls.Add(Me.txtBeløpTidligereFakturert)
		Me.Line1.Name = "Line1"
		Me.Line1.Location = New System.Drawing.Point(8, 114)
		Me.Line1.Size = New System.Drawing.Size(1, 1)
		Me.Frame6.Controls.Add(Me.Line1)
		Me.Line2.Name = "Line2"
		Me.Line2.Location = New System.Drawing.Point(8, 114)
		Me.Line2.Size = New System.Drawing.Size(1, 1)
		Me.Frame6.Controls.Add(Me.Line2)
		Me.Line8.Name = "Line8"
		Me.Line8.Location = New System.Drawing.Point(8, 114)
		Me.Line8.Size = New System.Drawing.Size(1, 1)
		Me.Frame6.Controls.Add(Me.Line8)
		Me.Line9.Name = "Line9"
		Me.Line9.Location = New System.Drawing.Point(8, 114)
		Me.Line9.Size = New System.Drawing.Size(1, 1)
		Me.Frame6.Controls.Add(Me.Line9)
		Me.chkTimeMedEnSekretær.Name = "chkTimeMedEnSekretær"
		Me.chkTimeMedEnSekretær.Location = New System.Drawing.Point(8, 18)
		Me.chkTimeMedEnSekretær.Size = New System.Drawing.Size(170, 21)
		Me.chkTimeMedEnSekretær.Text = "Time med én sekretær"
		Me.Frame5.Controls.Add(Me.chkTimeMedEnSekretær)
		Me.chkTimeMedEkstraSekretær.Name = "chkTimeMedEkstraSekretær"
		Me.chkTimeMedEkstraSekretær.Location = New System.Drawing.Point(188, 18)
		Me.chkTimeMedEkstraSekretær.Size = New System.Drawing.Size(170, 21)
		Me.chkTimeMedEkstraSekretær.Text = "Time med ekstra sekretær"
		Me.Frame5.Controls.Add(Me.chkTimeMedEkstraSekretær)
		Me.Line6.Name = "Line6"
		Me.Line6.Location = New System.Drawing.Point(8, 42)
		Me.Line6.Size = New System.Drawing.Size(1, 1)
		Me.Frame5.Controls.Add(Me.Line6)
		Me.Line7.Name = "Line7"
		Me.Line7.Location = New System.Drawing.Point(8, 42)
		Me.Line7.Size = New System.Drawing.Size(1, 1)
		Me.Frame5.Controls.Add(Me.Line7)
		Me.lblLinjer.Name = "lblLinjer"
		Me.lblLinjer.Location = New System.Drawing.Point(8, 18)
		Me.lblLinjer.Size = New System.Drawing.Size(170, 21)
		Me.lblLinjer.Text = "Linjer"
		Me.Frame3.Controls.Add(Me.lblLinjer)
		Me.lblSum2.Name = "lblSum2"
		Me.lblSum2.Location = New System.Drawing.Point(188, 18)
		Me.lblSum2.Size = New System.Drawing.Size(170, 21)
		Me.lblSum2.Text = "Sum2"
		Me.Frame3.Controls.Add(Me.lblSum2)
		Me.txtSum2.Name = "txtSum2"
		Me.txtSum2.Location = New System.Drawing.Point(8, 42)
		Me.txtSum2.Size = New System.Drawing.Size(170, 21)
		Me.Frame3.Controls.Add(Me.txtSum2)
		Me.lblSum3.Name = "lblSum3"
		Me.lblSum3.Location = New System.Drawing.Point(188, 42)
		Me.lblSum3.Size = New System.Drawing.Size(170, 21)
		Me.lblSum3.Text = "Sum3"
		Me.Frame3.Controls.Add(Me.lblSum3)
		Me.txtSum3.Name = "txtSum3"
		Me.txtSum3.Location = New System.Drawing.Point(8, 66)
		Me.txtSum3.Size = New System.Drawing.Size(170, 21)
		Me.Frame3.Controls.Add(Me.txtSum3)
		Me.lblSum4.Name = "lblSum4"
		Me.lblSum4.Location = New System.Drawing.Point(188, 66)
		Me.lblSum4.Size = New System.Drawing.Size(170, 21)
		Me.lblSum4.Text = "Sum4"
		Me.Frame3.Controls.Add(Me.lblSum4)
		Me.txtSum4.Name = "txtSum4"
		Me.txtSum4.Location = New System.Drawing.Point(8, 90)
		Me.txtSum4.Size = New System.Drawing.Size(170, 21)
		Me.Frame3.Controls.Add(Me.txtSum4)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Location = New System.Drawing.Point(8, 8)
		Me.Frame2.Size = New System.Drawing.Size(365, 342)
		Me.Frame2.Text = ""
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Location = New System.Drawing.Point(8, 354)
		Me.Frame1.Size = New System.Drawing.Size(365, 126)
		Me.Frame1.Text = ""
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Location = New System.Drawing.Point(8, 484)
		Me.Frame6.Size = New System.Drawing.Size(365, 126)
		Me.Frame6.Text = ""
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Location = New System.Drawing.Point(8, 614)
		Me.Frame5.Size = New System.Drawing.Size(365, 54)
		Me.Frame5.Text = ""
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Location = New System.Drawing.Point(380, 8)
		Me.Frame3.Size = New System.Drawing.Size(365, 126)
		Me.Frame3.Text = ""
		Me._optType_1.Name = "_optType_1"
		Me._optType_1.Location = New System.Drawing.Point(380, 200)
		Me._optType_1.Size = New System.Drawing.Size(85, 21)
		Me._optType_1.Text = "1"
		Me.optType.SetIndex(Me._optType_1, CType(1, Short))
		Me._optType_2.Name = "_optType_2"
		Me._optType_2.Location = New System.Drawing.Point(470, 200)
		Me._optType_2.Size = New System.Drawing.Size(85, 21)
		Me._optType_2.Text = "2"
		Me.optType.SetIndex(Me._optType_2, CType(2, Short))
		Me._optType_3.Name = "_optType_3"
		Me._optType_3.Location = New System.Drawing.Point(560, 200)
		Me._optType_3.Size = New System.Drawing.Size(85, 21)
		Me._optType_3.Text = "3"
		Me.optType.SetIndex(Me._optType_3, CType(3, Short))
		Me._optType_4.Name = "_optType_4"
		Me._optType_4.Location = New System.Drawing.Point(650, 200)
		Me._optType_4.Size = New System.Drawing.Size(85, 21)
		Me._optType_4.Text = "4"
		Me.optType.SetIndex(Me._optType_4, CType(4, Short))
		Me._optType_5.Name = "_optType_5"
		Me._optType_5.Location = New System.Drawing.Point(380, 224)
		Me._optType_5.Size = New System.Drawing.Size(85, 21)
		Me._optType_5.Text = "5"
		Me.optType.SetIndex(Me._optType_5, CType(5, Short))
		Me._optType_6.Name = "_optType_6"
		Me._optType_6.Location = New System.Drawing.Point(470, 224)
		Me._optType_6.Size = New System.Drawing.Size(85, 21)
		Me._optType_6.Text = "6"
		Me.optType.SetIndex(Me._optType_6, CType(6, Short))
		Me._optType_7.Name = "_optType_7"
		Me._optType_7.Location = New System.Drawing.Point(560, 224)
		Me._optType_7.Size = New System.Drawing.Size(85, 21)
		Me._optType_7.Text = "7"
		Me.optType.SetIndex(Me._optType_7, CType(7, Short))
		Me._optType_8.Name = "_optType_8"
		Me._optType_8.Location = New System.Drawing.Point(650, 224)
		Me._optType_8.Size = New System.Drawing.Size(85, 21)
		Me._optType_8.Text = "8"
		Me.optType.SetIndex(Me._optType_8, CType(8, Short))
		Me._optType_9.Name = "_optType_9"
		Me._optType_9.Location = New System.Drawing.Point(380, 248)
		Me._optType_9.Size = New System.Drawing.Size(85, 21)
		Me._optType_9.Text = "9"
		Me.optType.SetIndex(Me._optType_9, CType(9, Short))
		Me._optType_10.Name = "_optType_10"
		Me._optType_10.Location = New System.Drawing.Point(470, 248)
		Me._optType_10.Size = New System.Drawing.Size(85, 21)
		Me._optType_10.Text = "10"
		Me.optType.SetIndex(Me._optType_10, CType(10, Short))
		Me._optType_11.Name = "_optType_11"
		Me._optType_11.Location = New System.Drawing.Point(560, 248)
		Me._optType_11.Size = New System.Drawing.Size(85, 21)
		Me._optType_11.Text = "11"
		Me.optType.SetIndex(Me._optType_11, CType(11, Short))
		Me._optType_12.Name = "_optType_12"
		Me._optType_12.Location = New System.Drawing.Point(650, 248)
		Me._optType_12.Size = New System.Drawing.Size(85, 21)
		Me._optType_12.Text = "12"
		Me.optType.SetIndex(Me._optType_12, CType(12, Short))
		Me._optTypeOrtho_1.Name = "_optTypeOrtho_1"
		Me._optTypeOrtho_1.Location = New System.Drawing.Point(380, 272)
		Me._optTypeOrtho_1.Size = New System.Drawing.Size(85, 21)
		Me._optTypeOrtho_1.Text = "1"
		Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_1, CType(1, Short))
		Me._optTypeOrtho_2.Name = "_optTypeOrtho_2"
		Me._optTypeOrtho_2.Location = New System.Drawing.Point(470, 272)
		Me._optTypeOrtho_2.Size = New System.Drawing.Size(85, 21)
		Me._optTypeOrtho_2.Text = "2"
		Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_2, CType(2, Short))
		Me._optTypeOrtho_3.Name = "_optTypeOrtho_3"
		Me._optTypeOrtho_3.Location = New System.Drawing.Point(560, 272)
		Me._optTypeOrtho_3.Size = New System.Drawing.Size(85, 21)
		Me._optTypeOrtho_3.Text = "3"
		Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_3, CType(3, Short))
		Me._optTypeOrtho_4.Name = "_optTypeOrtho_4"
		Me._optTypeOrtho_4.Location = New System.Drawing.Point(650, 272)
		Me._optTypeOrtho_4.Size = New System.Drawing.Size(85, 21)
		Me._optTypeOrtho_4.Text = "4"
		Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_4, CType(4, Short))
		Me.Line13.Name = "Line13"
		Me.Line13.Location = New System.Drawing.Point(380, 330)
		Me.Line13.Size = New System.Drawing.Size(1, 1)
		Me.TDBGrid.Name = "TDBGrid"
		Me.TDBGrid.Location = New System.Drawing.Point(380, 340)
		Me.TDBGrid.Size = New System.Drawing.Size(600, 332)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Location = New System.Drawing.Point(700, 680)
		Me.cmdOK.Size = New System.Drawing.Size(90, 25)
		Me.cmdOK.Text = "&OK"
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Location = New System.Drawing.Point(795, 680)
		Me.cmdPrint.Size = New System.Drawing.Size(90, 25)
		Me.cmdPrint.Text = "&Prenta"
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Location = New System.Drawing.Point(890, 680)
		Me.cmdCancel.Size = New System.Drawing.Size(90, 25)
		Me.cmdCancel.Text = "&Lóka"
		Me.ClientSize = New System.Drawing.Size(990, 713)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame6)
		Me.Controls.Add(Me.Frame5)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me._optType_1)
		Me.Controls.Add(Me._optType_2)
		Me.Controls.Add(Me._optType_3)
		Me.Controls.Add(Me._optType_4)
		Me.Controls.Add(Me._optType_5)
		Me.Controls.Add(Me._optType_6)
		Me.Controls.Add(Me._optType_7)
		Me.Controls.Add(Me._optType_8)
		Me.Controls.Add(Me._optType_9)
		Me.Controls.Add(Me._optType_10)
		Me.Controls.Add(Me._optType_11)
		Me.Controls.Add(Me._optType_12)
		Me.Controls.Add(Me._optTypeOrtho_1)
		Me.Controls.Add(Me._optTypeOrtho_2)
		Me.Controls.Add(Me._optTypeOrtho_3)
		Me.Controls.Add(Me._optTypeOrtho_4)
		Me.Controls.Add(Me.Line13)
		Me.Controls.Add(Me.TDBGrid)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdPrint)
		Me.Controls.Add(Me.cmdCancel)
		Me.Name = "frmIsTrygdRegning"
		Me.Text = "Uppgjör TR"
		CType(Me.optType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optTypeOrtho, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
