Option Strict Off
Option Explicit On
' Journal's constructor and designer part, after the WithEvents fields, the handlers and the Dispose of the Journal
' pieces. Each field gets its control; each MenuItem goes into the ContextMenu
' declared before it (else the grid menu mJrGrid; the row's items that DailyNoticePopup and mJrGrid_Popup show go into
' mJrGrid, those ShowRightClickMenu's hidden menu shows into mnuJournalHidden, those the print button shows with the done
' or the planned rows' print menu into mUtførtUtskr or mPlanlagtUtskr; where a line of the pieces shows an item with
' another menu, or handles it as another's own item, it goes there), tool strip buttons into ToolStrip1 (the display
' modes' check on click, as ToolStripButton1To4_Clicked reads them), grid columns into DV, and each control into the
' panel its name and the Dispose code place it in. Captions are the controls' own names.
Partial Public Class Journal

    Public Sub New()
        MyBase.New()
        StartStopwatch()
        InitializeComponent()
        StopStopwatch()
    End Sub

    ''' <summary>
    ''' DefInstance's form: the journal fills the MDI parent's size it is given.
    ''' </summary>
    Public Sub New(ByVal mdiParentSize As Size)
        Me.New()
        Me.Size = mdiParentSize
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StudentButton = New System.Windows.Forms.ToolStripButton()
        Me.StudentButton.Text = "StudentButton"
        Me.btnPsychologistDiagnose = New System.Windows.Forms.ToolStripButton()
        Me.btnPsychologistDiagnose.Text = "btnPsychologistDiagnose"
        Me.btnPsychologistDiagnose.CheckOnClick = True
        Me.btnPsychologistPlanned = New System.Windows.Forms.ToolStripButton()
        Me.btnPsychologistPlanned.Text = "btnPsychologistPlanned"
        Me.btnPsychologistPlanned.CheckOnClick = True
        Me.btnPsychologistCompleted = New System.Windows.Forms.ToolStripButton()
        Me.btnPsychologistCompleted.Text = "btnPsychologistCompleted"
        Me.btnPsychologistCompleted.CheckOnClick = True
        Me.mtFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.mtFilterButton.Text = "mtFilterButton"
        Me.PlannedButton = New System.Windows.Forms.ToolStripButton()
        Me.PlannedButton.Text = "PlannedButton"
        Me.PlannedButton.CheckOnClick = True
        Me.mUtskrift = New System.Windows.Forms.MenuItem()
        Me.mUtskrift.Text = "mUtskrift"
        Me.mUtskriftSpes = New System.Windows.Forms.MenuItem()
        Me.mUtskriftSpes.Text = "mUtskriftSpes"
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.mnuPrint.Text = "mnuPrint"
        Me.mnuPrintRegular = New System.Windows.Forms.MenuItem()
        Me.mnuPrintRegular.Text = "mnuPrintRegular"
        Me.mnuPrintSSN = New System.Windows.Forms.MenuItem()
        Me.mnuPrintSSN.Text = "mnuPrintSSN"
        Me.mnuPrintSpec = New System.Windows.Forms.MenuItem()
        Me.mnuPrintSpec.Text = "mnuPrintSpec"
        Me.mnuPrintSpecRegular = New System.Windows.Forms.MenuItem()
        Me.mnuPrintSpecRegular.Text = "mnuPrintSpecRegular"
        Me.mnuPrintSpecSSN = New System.Windows.Forms.MenuItem()
        Me.mnuPrintSpecSSN.Text = "mnuPrintSpecSSN"
        Me.mUtskriftKortbet = New System.Windows.Forms.MenuItem()
        Me.mUtskriftKortbet.Text = "mUtskriftKortbet"
        Me.mUtskriftKortbetBeggeEks = New System.Windows.Forms.MenuItem()
        Me.mUtskriftKortbetBeggeEks.Text = "mUtskriftKortbetBeggeEks"
        Me.mUtskriftKortbetKundeEks = New System.Windows.Forms.MenuItem()
        Me.mUtskriftKortbetKundeEks.Text = "mUtskriftKortbetKundeEks"
        Me.mUtskriftKortbetKlinikkEks = New System.Windows.Forms.MenuItem()
        Me.mUtskriftKortbetKlinikkEks.Text = "mUtskriftKortbetKlinikkEks"
        Me.mUtskriftSpesKortBet = New System.Windows.Forms.MenuItem()
        Me.mUtskriftSpesKortBet.Text = "mUtskriftSpesKortBet"
        Me.mUtskriftSpesKortBetBeggeEks = New System.Windows.Forms.MenuItem()
        Me.mUtskriftSpesKortBetBeggeEks.Text = "mUtskriftSpesKortBetBeggeEks"
        Me.mUtskriftSpesKortBetKundeEks = New System.Windows.Forms.MenuItem()
        Me.mUtskriftSpesKortBetKundeEks.Text = "mUtskriftSpesKortBetKundeEks"
        Me.mUtskriftSpesKortBetKlinikkEks = New System.Windows.Forms.MenuItem()
        Me.mUtskriftSpesKortBetKlinikkEks.Text = "mUtskriftSpesKortBetKlinikkEks"
        Me.mJrEndoJuster = New System.Windows.Forms.MenuItem()
        Me.mJrEndoJuster.Text = "mJrEndoJuster"
        Me.mPerioReg = New System.Windows.Forms.MenuItem()
        Me.mPerioReg.Text = "mPerioReg"
        Me.mDeletePartInvoice = New System.Windows.Forms.MenuItem()
        Me.mDeletePartInvoice.Text = "mDeletePartInvoice"
        Me.mBetOpp = New System.Windows.Forms.MenuItem()
        Me.mBetOpp.Text = "mBetOpp"
        Me.mEndreBeh = New System.Windows.Forms.MenuItem()
        Me.mEndreBeh.Text = "mEndreBeh"
        Me.mKostOverslag = New System.Windows.Forms.MenuItem()
        Me.mKostOverslag.Text = "mKostOverslag"
        Me.mEndoReg = New System.Windows.Forms.MenuItem()
        Me.mEndoReg.Text = "mEndoReg"
        Me.mnuFlyttHenvisning = New System.Windows.Forms.MenuItem()
        Me.mnuFlyttHenvisning.Text = "mnuFlyttHenvisning"
        Me.mnuGenEpi = New System.Windows.Forms.MenuItem()
        Me.mnuGenEpi.Text = "mnuGenEpi"
        Me.mnuMottattGenEpi = New System.Windows.Forms.MenuItem()
        Me.mnuMottattGenEpi.Text = "mnuMottattGenEpi"
        Me.mnuMottattHenvisning = New System.Windows.Forms.MenuItem()
        Me.mnuMottattHenvisning.Text = "mnuMottattHenvisning"
        Me.mnuMottattHenvisningAddDate = New System.Windows.Forms.MenuItem()
        Me.mnuMottattHenvisningAddDate.Text = "mnuMottattHenvisningAddDate"
        Me.mnuPrintReminder = New System.Windows.Forms.MenuItem()
        Me.mnuPrintReminder.Text = "mnuPrintReminder"
        Me.mnuGetSurgeryEpicrisis = New System.Windows.Forms.MenuItem()
        Me.mnuGetSurgeryEpicrisis.Text = "mnuGetSurgeryEpicrisis"
        Me.mnuGetPreRequestCTakt = New System.Windows.Forms.MenuItem()
        Me.mnuGetPreRequestCTakt.Text = "mnuGetPreRequestCTakt"
        Me.mnuGetPreRequest = New System.Windows.Forms.MenuItem()
        Me.mnuGetPreRequest.Text = "mnuGetPreRequest"
        Me.mnuOpenApplication = New System.Windows.Forms.MenuItem()
        Me.mnuOpenApplication.Text = "mnuOpenApplication"
        Me.mnuPrintPreRequest = New System.Windows.Forms.MenuItem()
        Me.mnuPrintPreRequest.Text = "mnuPrintPreRequest"
        Me.mnuRefSkjema = New System.Windows.Forms.MenuItem()
        Me.mnuRefSkjema.Text = "mnuRefSkjema"
        Me.mnuFKassen = New System.Windows.Forms.MenuItem()
        Me.mnuFKassen.Text = "mnuFKassen"
        Me.mnuRemittanceCancel = New System.Windows.Forms.MenuItem()
        Me.mnuRemittanceCancel.Text = "mnuRemittanceCancel"
        Me.mnuShowDialogue = New System.Windows.Forms.MenuItem()
        Me.mnuShowDialogue.Text = "mnuShowDialogue"
        Me.mnuPrintDialogue = New System.Windows.Forms.MenuItem()
        Me.mnuPrintDialogue.Text = "mnuPrintDialogue"
        Me.mnuValidateTVR2008 = New System.Windows.Forms.MenuItem()
        Me.mnuValidateTVR2008.Text = "mnuValidateTVR2008"
        Me.mnuJourKjOrtBilde = New System.Windows.Forms.ContextMenu()
        Me.mnuJourBildeSeEndre = New System.Windows.Forms.MenuItem()
        Me.mnuJourBildeSeEndre.Text = "mnuJourBildeSeEndre"
        Me.mnuJourBildeListe = New System.Windows.Forms.MenuItem()
        Me.mnuJourBildeListe.Text = "mnuJourBildeListe"
        Me.mnuChangeDivision = New System.Windows.Forms.ContextMenu()
        Me.mnuChangeDiv = New System.Windows.Forms.MenuItem()
        Me.mnuChangeDiv.Text = "mnuChangeDiv"
        Me.mNormalDiv = New System.Windows.Forms.MenuItem()
        Me.mNormalDiv.Text = "mNormalDiv"
        Me.mPatientDiv = New System.Windows.Forms.MenuItem()
        Me.mPatientDiv.Text = "mPatientDiv"
        Me.mFKDiv = New System.Windows.Forms.MenuItem()
        Me.mFKDiv.Text = "mFKDiv"
        Me.mIncrCompDiv = New System.Windows.Forms.MenuItem()
        Me.mIncrCompDiv.Text = "mIncrCompDiv"
        Me.mAldre65 = New System.Windows.Forms.MenuItem()
        Me.mAldre65.Text = "mAldre65"
        Me.mTerapi = New System.Windows.Forms.ContextMenu()
        Me.mTGen = New System.Windows.Forms.MenuItem()
        Me.mTGen.Text = "mTGen"
        Me.mTEndo = New System.Windows.Forms.MenuItem()
        Me.mTEndo.Text = "mTEndo"
        Me.mTPerio = New System.Windows.Forms.MenuItem()
        Me.mTPerio.Text = "mTPerio"
        Me.mnuTkPopup = New System.Windows.Forms.ContextMenu()
        Me.mnuTkSoknad = New System.Windows.Forms.MenuItem()
        Me.mnuTkSoknad.Text = "mnuTkSoknad"
        Me.mnuTkSoknadTillegg = New System.Windows.Forms.MenuItem()
        Me.mnuTkSoknadTillegg.Text = "mnuTkSoknadTillegg"
        Me.mnuTkDelOppgjor = New System.Windows.Forms.MenuItem()
        Me.mnuTkDelOppgjor.Text = "mnuTkDelOppgjor"
        Me.mnuTkOppgjor = New System.Windows.Forms.MenuItem()
        Me.mnuTkOppgjor.Text = "mnuTkOppgjor"
        Me.mnuTkDelregning = New System.Windows.Forms.MenuItem()
        Me.mnuTkDelregning.Text = "mnuTkDelregning"
        Me.mnuTkRegning = New System.Windows.Forms.MenuItem()
        Me.mnuTkRegning.Text = "mnuTkRegning"
        Me.mnuJournalHidden = New System.Windows.Forms.ContextMenu()
        Me.mnuShowJournalID = New System.Windows.Forms.MenuItem()
        Me.mnuShowJournalID.Text = "mnuShowJournalID"
        Me.KariesM = New System.Windows.Forms.ContextMenu()
        Me._mKaries_1 = New System.Windows.Forms.MenuItem()
        Me._mKaries_1.Text = "_mKaries_1"
        Me._mKaries_2 = New System.Windows.Forms.MenuItem()
        Me._mKaries_2.Text = "_mKaries_2"
        Me._mKaries_3 = New System.Windows.Forms.MenuItem()
        Me._mKaries_3.Text = "_mKaries_3"
        Me._mKaries_4 = New System.Windows.Forms.MenuItem()
        Me._mKaries_4.Text = "_mKaries_4"
        Me._mKaries_5 = New System.Windows.Forms.MenuItem()
        Me._mKaries_5.Text = "_mKaries_5"
        Me._mKaries_6 = New System.Windows.Forms.MenuItem()
        Me._mKaries_6.Text = "_mKaries_6"
        Me.mFunn = New System.Windows.Forms.ContextMenu()
        Me.mFGen = New System.Windows.Forms.MenuItem()
        Me.mFGen.Text = "mFGen"
        Me.mFEndo = New System.Windows.Forms.MenuItem()
        Me.mFEndo.Text = "mFEndo"
        Me.mFPerio = New System.Windows.Forms.MenuItem()
        Me.mFPerio.Text = "mFPerio"
        Me.TidlM = New System.Windows.Forms.ContextMenu()
        Me.TAmalgamM = New System.Windows.Forms.MenuItem()
        Me.TAmalgamM.Text = "TAmalgamM"
        Me.TannfargetM = New System.Windows.Forms.MenuItem()
        Me.TannfargetM.Text = "TannfargetM"
        Me.TFasadeM = New System.Windows.Forms.MenuItem()
        Me.TFasadeM.Text = "TFasadeM"
        Me.TFissurM = New System.Windows.Forms.MenuItem()
        Me.TFissurM.Text = "TFissurM"
        Me.flashButton = New System.Windows.Forms.ToolStripButton()
        Me.flashButton.Text = "flashButton"
        Me.TMidlM = New System.Windows.Forms.MenuItem()
        Me.TMidlM.Text = "TMidlM"
        Me.TGullM = New System.Windows.Forms.MenuItem()
        Me.TGullM.Text = "TGullM"
        Me.TPorsM = New System.Windows.Forms.MenuItem()
        Me.TPorsM.Text = "TPorsM"
        Me.TKroneM = New System.Windows.Forms.MenuItem()
        Me.TKroneM.Text = "TKroneM"
        Me.TBropilarM = New System.Windows.Forms.MenuItem()
        Me.TBropilarM.Text = "TBropilarM"
        Me.TBroleddM = New System.Windows.Forms.MenuItem()
        Me.TBroleddM.Text = "TBroleddM"
        Me.TProteseM = New System.Windows.Forms.MenuItem()
        Me.TProteseM.Text = "TProteseM"
        Me.TEndodoM = New System.Windows.Forms.MenuItem()
        Me.TEndodoM.Text = "TEndodoM"
        Me.TImplantatM = New System.Windows.Forms.MenuItem()
        Me.TImplantatM.Text = "TImplantatM"
        Me.mStatus = New System.Windows.Forms.ContextMenu()
        Me.MotEpikrise = New System.Windows.Forms.MenuItem()
        Me.MotEpikrise.Text = "MotEpikrise"
        Me.MotHenvisning = New System.Windows.Forms.MenuItem()
        Me.MotHenvisning.Text = "MotHenvisning"
        Me.mChangeRefDentist = New System.Windows.Forms.MenuItem()
        Me.mChangeRefDentist.Text = "mChangeRefDentist"
        Me.GenEpikrise = New System.Windows.Forms.MenuItem()
        Me.GenEpikrise.Text = "GenEpikrise"
        Me.mIkkeInnkGrKap = New System.Windows.Forms.MenuItem()
        Me.mIkkeInnkGrKap.Text = "mIkkeInnkGrKap"
        Me.mIkkeInnkIflPlan = New System.Windows.Forms.MenuItem()
        Me.mIkkeInnkIflPlan.Text = "mIkkeInnkIflPlan"
        Me.mFerdig = New System.Windows.Forms.MenuItem()
        Me.mFerdig.Text = "mFerdig"
        Me.mIkkeMøtt = New System.Windows.Forms.MenuItem()
        Me.mIkkeMøtt.Text = "mIkkeMøtt"
        Me.mNeiTakk = New System.Windows.Forms.MenuItem()
        Me.mNeiTakk.Text = "mNeiTakk"
        Me.mSluttet = New System.Windows.Forms.MenuItem()
        Me.mSluttet.Text = "mSluttet"
        Me.mDød = New System.Windows.Forms.MenuItem()
        Me.mDød.Text = "mDød"
        Me.VelgM = New System.Windows.Forms.ContextMenu()
        Me.AvbrytM = New System.Windows.Forms.MenuItem()
        Me.AvbrytM.Text = "AvbrytM"
        Me.Sep1 = New System.Windows.Forms.MenuItem()
        Me.Sep1.Text = "Sep1"
        Me.MerkMTSettM = New System.Windows.Forms.MenuItem()
        Me.MerkMTSettM.Text = "MerkMTSettM"
        Me.Merk28M = New System.Windows.Forms.MenuItem()
        Me.Merk28M.Text = "Merk28M"
        Me.MerkOverM = New System.Windows.Forms.MenuItem()
        Me.MerkOverM.Text = "MerkOverM"
        Me.MerkUnderM = New System.Windows.Forms.MenuItem()
        Me.MerkUnderM.Text = "MerkUnderM"
        Me.mUtførtUtskr = New System.Windows.Forms.ContextMenu()
        Me.mnuPrintLists = New System.Windows.Forms.MenuItem()
        Me.mnuPrintLists.Text = "mnuPrintLists"
        Me.mnuPrintMaterialList = New System.Windows.Forms.MenuItem()
        Me.mnuPrintMaterialList.Text = "mnuPrintMaterialList"
        Me.mnuPrintTreatmList = New System.Windows.Forms.MenuItem()
        Me.mnuPrintTreatmList.Text = "mnuPrintTreatmList"
        Me.mnuPrintXrayList = New System.Windows.Forms.MenuItem()
        Me.mnuPrintXrayList.Text = "mnuPrintXrayList"
        Me.mnuPrintAllAboveList = New System.Windows.Forms.MenuItem()
        Me.mnuPrintAllAboveList.Text = "mnuPrintAllAboveList"
        Me.JournalM = New System.Windows.Forms.MenuItem()
        Me.JournalM.Text = "JournalM"
        Me.mHenvisning = New System.Windows.Forms.MenuItem()
        Me.mHenvisning.Text = "mHenvisning"
        Me.mHenvisningOrto = New System.Windows.Forms.MenuItem()
        Me.mHenvisningOrto.Text = "mHenvisningOrto"
        Me.mTeknikerseddel = New System.Windows.Forms.MenuItem()
        Me.mTeknikerseddel.Text = "mTeknikerseddel"
        Me.mEpikrise = New System.Windows.Forms.MenuItem()
        Me.mEpikrise.Text = "mEpikrise"
        Me.mEpiEndo = New System.Windows.Forms.MenuItem()
        Me.mEpiEndo.Text = "mEpiEndo"
        Me.mEpiPerio = New System.Windows.Forms.MenuItem()
        Me.mEpiPerio.Text = "mEpiPerio"
        Me.lblBehForm = New OPUS.UI.General.OpusLabel()
        Me.lblBehForm.Name = "lblBehForm"
        Me.lblBehForm.Text = "lblBehForm"
        Me.txtSykdomslistepunkt = New OPUS.UI.General.OpusTextBox()
        Me.txtSykdomslistepunkt.Name = "txtSykdomslistepunkt"
        Me.lblSykdomslistepunkt = New OPUS.UI.General.OpusLabel()
        Me.lblSykdomslistepunkt.Name = "lblSykdomslistepunkt"
        Me.lblSykdomslistepunkt.Text = "lblSykdomslistepunkt"
        Me.chkVis2_13 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_13.Name = "chkVis2_13"
        Me.chkVis2_13.Text = "chkVis2_13"
        Me.chkVis2_12 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_12.Name = "chkVis2_12"
        Me.chkVis2_12.Text = "chkVis2_12"
        Me.chkVis2_11 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_11.Name = "chkVis2_11"
        Me.chkVis2_11.Text = "chkVis2_11"
        Me.chkVis2_10 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_10.Name = "chkVis2_10"
        Me.chkVis2_10.Text = "chkVis2_10"
        Me.chkVis2_9 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_9.Name = "chkVis2_9"
        Me.chkVis2_9.Text = "chkVis2_9"
        Me.chkVis2_6 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_6.Name = "chkVis2_6"
        Me.chkVis2_6.Text = "chkVis2_6"
        Me.chkVis2_5 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_5.Name = "chkVis2_5"
        Me.chkVis2_5.Text = "chkVis2_5"
        Me.chkVis2_4 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_4.Name = "chkVis2_4"
        Me.chkVis2_4.Text = "chkVis2_4"
        Me.chkVis2_3 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_3.Name = "chkVis2_3"
        Me.chkVis2_3.Text = "chkVis2_3"
        Me.chkVis2_2 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_2.Name = "chkVis2_2"
        Me.chkVis2_2.Text = "chkVis2_2"
        Me.chkVis2_1 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_1.Name = "chkVis2_1"
        Me.chkVis2_1.Text = "chkVis2_1"
        Me.chkVisStatus = New System.Windows.Forms.CheckBox()
        Me.chkVisStatus.Name = "chkVisStatus"
        Me.chkVisStatus.Text = "chkVisStatus"
        Me.chkVisFilters = New System.Windows.Forms.CheckBox()
        Me.chkVisFilters.Name = "chkVisFilters"
        Me.chkVisFilters.Text = "chkVisFilters"
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Label14"
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Label15"
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.pnlFilterFromToDate = New System.Windows.Forms.Panel()
        Me.pnlFilterFromToDate.Name = "pnlFilterFromToDate"
        Me.Status1 = New AxStatusCtrl.AxStatus()
        Me.Status1.Name = "Status1"
        Me.pic2 = New System.Windows.Forms.Panel()
        Me.pic2.Name = "pic2"
        Me.kjTraume = New System.Windows.Forms.TextBox()
        Me.kjTraume.Name = "kjTraume"
        Me.kjAgenesier = New System.Windows.Forms.TextBox()
        Me.kjAgenesier.Name = "kjAgenesier"
        Me.cboRefusjon = New System.Windows.Forms.ComboBox()
        Me.cboRefusjon.Name = "cboRefusjon"
        Me.kjDato = New System.Windows.Forms.TextBox()
        Me.kjDato.Name = "kjDato"
        Me.kjResorpsjon = New System.Windows.Forms.TextBox()
        Me.kjResorpsjon.Name = "kjResorpsjon"
        Me.kjEskenr = New System.Windows.Forms.TextBox()
        Me.kjEskenr.Name = "kjEskenr"
        Me.kjHenvist = New System.Windows.Forms.TextBox()
        Me.kjHenvist.Name = "kjHenvist"
        Me.kjTotBel = New System.Windows.Forms.TextBox()
        Me.kjTotBel.Name = "kjTotBel"
        Me.kjRefBel = New System.Windows.Forms.TextBox()
        Me.kjRefBel.Name = "kjRefBel"
        Me.kjDato2 = New System.Windows.Forms.TextBox()
        Me.kjDato2.Name = "kjDato2"
        Me.kjFerdigDato = New System.Windows.Forms.TextBox()
        Me.kjFerdigDato.Name = "kjFerdigDato"
        Me.kjBetBel = New System.Windows.Forms.TextBox()
        Me.kjBetBel.Name = "kjBetBel"
        Me.kjOppgjBel = New System.Windows.Forms.TextBox()
        Me.kjOppgjBel.Name = "kjOppgjBel"
        Me.kjTann3 = New System.Windows.Forms.PictureBox()
        Me.kjTann3.Name = "kjTann3"
        Me.kjBilde = New System.Windows.Forms.PictureBox()
        Me.kjBilde.Name = "kjBilde"
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Label16"
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Label17"
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Label18"
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Label19"
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Label20"
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Label21"
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Label22"
        Me.kjTann2 = New System.Windows.Forms.PictureBox()
        Me.kjTann2.Name = "kjTann2"
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Label23"
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Label24"
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Label25"
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Label26"
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Label27"
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Label28"
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Label29"
        Me.kjTann1 = New System.Windows.Forms.PictureBox()
        Me.kjTann1.Name = "kjTann1"
        Me.kjTann0 = New System.Windows.Forms.PictureBox()
        Me.kjTann0.Name = "kjTann0"
        Me.cboDato2 = New System.Windows.Forms.DateTimePicker()
        Me.cboDato2.Name = "cboDato2"
        Me.cboDato1 = New System.Windows.Forms.DateTimePicker()
        Me.cboDato1.Name = "cboDato1"
        Me.PicDiagOrto = New System.Windows.Forms.Panel()
        Me.PicDiagOrto.Name = "PicDiagOrto"
        Me.cmdKjOrt5 = New System.Windows.Forms.Button()
        Me.cmdKjOrt5.Name = "cmdKjOrt5"
        Me.cmdKjOrt5.Text = "cmdKjOrt5"
        Me.cmdKjOrt4 = New System.Windows.Forms.Button()
        Me.cmdKjOrt4.Name = "cmdKjOrt4"
        Me.cmdKjOrt4.Text = "cmdKjOrt4"
        Me.cmdKjOrt3 = New System.Windows.Forms.Button()
        Me.cmdKjOrt3.Name = "cmdKjOrt3"
        Me.cmdKjOrt3.Text = "cmdKjOrt3"
        Me.cmdKjOrt2 = New System.Windows.Forms.Button()
        Me.cmdKjOrt2.Name = "cmdKjOrt2"
        Me.cmdKjOrt2.Text = "cmdKjOrt2"
        Me.cmdKjOrt1 = New System.Windows.Forms.Button()
        Me.cmdKjOrt1.Name = "cmdKjOrt1"
        Me.cmdKjOrt1.Text = "cmdKjOrt1"
        Me.cmdKjOrt0 = New System.Windows.Forms.Button()
        Me.cmdKjOrt0.Name = "cmdKjOrt0"
        Me.cmdKjOrt0.Text = "cmdKjOrt0"
        Me.cmdKjOrt6 = New System.Windows.Forms.Button()
        Me.cmdKjOrt6.Name = "cmdKjOrt6"
        Me.cmdKjOrt6.Text = "cmdKjOrt6"
        Me.cmdKjOrt14 = New System.Windows.Forms.Button()
        Me.cmdKjOrt14.Name = "cmdKjOrt14"
        Me.cmdKjOrt14.Text = "cmdKjOrt14"
        Me.cmdKjOrt20 = New System.Windows.Forms.Button()
        Me.cmdKjOrt20.Name = "cmdKjOrt20"
        Me.cmdKjOrt20.Text = "cmdKjOrt20"
        Me.PicUtfOrto = New System.Windows.Forms.Panel()
        Me.PicUtfOrto.Name = "PicUtfOrto"
        Me.cmdKjOrt19 = New System.Windows.Forms.Button()
        Me.cmdKjOrt19.Name = "cmdKjOrt19"
        Me.cmdKjOrt19.Text = "cmdKjOrt19"
        Me.cmdKjOrt18 = New System.Windows.Forms.Button()
        Me.cmdKjOrt18.Name = "cmdKjOrt18"
        Me.cmdKjOrt18.Text = "cmdKjOrt18"
        Me.cmdKjOrt17 = New System.Windows.Forms.Button()
        Me.cmdKjOrt17.Name = "cmdKjOrt17"
        Me.cmdKjOrt17.Text = "cmdKjOrt17"
        Me.cmdKjOrt16 = New System.Windows.Forms.Button()
        Me.cmdKjOrt16.Name = "cmdKjOrt16"
        Me.cmdKjOrt16.Text = "cmdKjOrt16"
        Me.cmdKjOrt15 = New System.Windows.Forms.Button()
        Me.cmdKjOrt15.Name = "cmdKjOrt15"
        Me.cmdKjOrt15.Text = "cmdKjOrt15"
        Me.cmdKjOrt13 = New System.Windows.Forms.Button()
        Me.cmdKjOrt13.Name = "cmdKjOrt13"
        Me.cmdKjOrt13.Text = "cmdKjOrt13"
        Me.cmdKjOrt12 = New System.Windows.Forms.Button()
        Me.cmdKjOrt12.Name = "cmdKjOrt12"
        Me.cmdKjOrt12.Text = "cmdKjOrt12"
        Me.cmdKjOrt11 = New System.Windows.Forms.Button()
        Me.cmdKjOrt11.Name = "cmdKjOrt11"
        Me.cmdKjOrt11.Text = "cmdKjOrt11"
        Me.cmdKjOrt21 = New System.Windows.Forms.Button()
        Me.cmdKjOrt21.Name = "cmdKjOrt21"
        Me.cmdKjOrt21.Text = "cmdKjOrt21"
        Me.cmdKjOrt10 = New System.Windows.Forms.Button()
        Me.cmdKjOrt10.Name = "cmdKjOrt10"
        Me.cmdKjOrt10.Text = "cmdKjOrt10"
        Me.cmdKjOrt9 = New System.Windows.Forms.Button()
        Me.cmdKjOrt9.Name = "cmdKjOrt9"
        Me.cmdKjOrt9.Text = "cmdKjOrt9"
        Me.cmdKjOrt8 = New System.Windows.Forms.Button()
        Me.cmdKjOrt8.Name = "cmdKjOrt8"
        Me.cmdKjOrt8.Text = "cmdKjOrt8"
        Me.cmdKjOrt7 = New System.Windows.Forms.Button()
        Me.cmdKjOrt7.Name = "cmdKjOrt7"
        Me.cmdKjOrt7.Text = "cmdKjOrt7"
        Me.PanelDiag = New System.Windows.Forms.Panel()
        Me.PanelDiag.Name = "PanelDiag"
        Me.cmdDiag16 = New System.Windows.Forms.Button()
        Me.cmdDiag16.Name = "cmdDiag16"
        Me.cmdDiag16.Text = "cmdDiag16"
        Me.cmdDiag8 = New System.Windows.Forms.Button()
        Me.cmdDiag8.Name = "cmdDiag8"
        Me.cmdDiag8.Text = "cmdDiag8"
        Me.cmdDiag13 = New System.Windows.Forms.Button()
        Me.cmdDiag13.Name = "cmdDiag13"
        Me.cmdDiag13.Text = "cmdDiag13"
        Me.cmdDiag15 = New System.Windows.Forms.Button()
        Me.cmdDiag15.Name = "cmdDiag15"
        Me.cmdDiag15.Text = "cmdDiag15"
        Me.cmdDiag14 = New System.Windows.Forms.Button()
        Me.cmdDiag14.Name = "cmdDiag14"
        Me.cmdDiag14.Text = "cmdDiag14"
        Me.cmdDiag3 = New System.Windows.Forms.Button()
        Me.cmdDiag3.Name = "cmdDiag3"
        Me.cmdDiag3.Text = "cmdDiag3"
        Me.cmdDiag2 = New System.Windows.Forms.Button()
        Me.cmdDiag2.Name = "cmdDiag2"
        Me.cmdDiag2.Text = "cmdDiag2"
        Me.cmdDiag4 = New System.Windows.Forms.Button()
        Me.cmdDiag4.Name = "cmdDiag4"
        Me.cmdDiag4.Text = "cmdDiag4"
        Me.cmdDiag5 = New System.Windows.Forms.Button()
        Me.cmdDiag5.Name = "cmdDiag5"
        Me.cmdDiag5.Text = "cmdDiag5"
        Me.cmdDiag9 = New System.Windows.Forms.Button()
        Me.cmdDiag9.Name = "cmdDiag9"
        Me.cmdDiag9.Text = "cmdDiag9"
        Me.cmdDiag10 = New System.Windows.Forms.Button()
        Me.cmdDiag10.Name = "cmdDiag10"
        Me.cmdDiag10.Text = "cmdDiag10"
        Me.cmdDiag11 = New System.Windows.Forms.Button()
        Me.cmdDiag11.Name = "cmdDiag11"
        Me.cmdDiag11.Text = "cmdDiag11"
        Me.cmdDiag12 = New System.Windows.Forms.Button()
        Me.cmdDiag12.Name = "cmdDiag12"
        Me.cmdDiag12.Text = "cmdDiag12"
        Me.cmdDiag6 = New System.Windows.Forms.Button()
        Me.cmdDiag6.Name = "cmdDiag6"
        Me.cmdDiag6.Text = "cmdDiag6"
        Me.cmdDiag7 = New System.Windows.Forms.Button()
        Me.cmdDiag7.Name = "cmdDiag7"
        Me.cmdDiag7.Text = "cmdDiag7"
        Me.cmdDiag1 = New System.Windows.Forms.Button()
        Me.cmdDiag1.Name = "cmdDiag1"
        Me.cmdDiag1.Text = "cmdDiag1"
        Me.PanelUtf = New System.Windows.Forms.Panel()
        Me.PanelUtf.Name = "PanelUtf"
        Me.cmdUtf31 = New System.Windows.Forms.Button()
        Me.cmdUtf31.Name = "cmdUtf31"
        Me.cmdUtf31.Text = "cmdUtf31"
        Me.cmdUtf21 = New System.Windows.Forms.Button()
        Me.cmdUtf21.Name = "cmdUtf21"
        Me.cmdUtf21.Text = "cmdUtf21"
        Me.cmdUtf26 = New System.Windows.Forms.Button()
        Me.cmdUtf26.Name = "cmdUtf26"
        Me.cmdUtf26.Text = "cmdUtf26"
        Me.cmdUtf30 = New System.Windows.Forms.Button()
        Me.cmdUtf30.Name = "cmdUtf30"
        Me.cmdUtf30.Text = "cmdUtf30"
        Me.cmdUtf32 = New System.Windows.Forms.Button()
        Me.cmdUtf32.Name = "cmdUtf32"
        Me.cmdUtf32.Text = "cmdUtf32"
        Me.cmdUtf16 = New System.Windows.Forms.Button()
        Me.cmdUtf16.Name = "cmdUtf16"
        Me.cmdUtf16.Text = "cmdUtf16"
        Me.cmdUtf27 = New System.Windows.Forms.Button()
        Me.cmdUtf27.Name = "cmdUtf27"
        Me.cmdUtf27.Text = "cmdUtf27"
        Me.cmdUtf28 = New System.Windows.Forms.Button()
        Me.cmdUtf28.Name = "cmdUtf28"
        Me.cmdUtf28.Text = "cmdUtf28"
        Me.cmdUtf29 = New System.Windows.Forms.Button()
        Me.cmdUtf29.Name = "cmdUtf29"
        Me.cmdUtf29.Text = "cmdUtf29"
        Me.cmdUtf17 = New System.Windows.Forms.Button()
        Me.cmdUtf17.Name = "cmdUtf17"
        Me.cmdUtf17.Text = "cmdUtf17"
        Me.cmdUtf8 = New System.Windows.Forms.Button()
        Me.cmdUtf8.Name = "cmdUtf8"
        Me.cmdUtf8.Text = "cmdUtf8"
        Me.cmdUtf13 = New System.Windows.Forms.Button()
        Me.cmdUtf13.Name = "cmdUtf13"
        Me.cmdUtf13.Text = "cmdUtf13"
        Me.cmdUtf15 = New System.Windows.Forms.Button()
        Me.cmdUtf15.Name = "cmdUtf15"
        Me.cmdUtf15.Text = "cmdUtf15"
        Me.cmdUtf14 = New System.Windows.Forms.Button()
        Me.cmdUtf14.Name = "cmdUtf14"
        Me.cmdUtf14.Text = "cmdUtf14"
        Me.cmdUtf3 = New System.Windows.Forms.Button()
        Me.cmdUtf3.Name = "cmdUtf3"
        Me.cmdUtf3.Text = "cmdUtf3"
        Me.cmdUtf2 = New System.Windows.Forms.Button()
        Me.cmdUtf2.Name = "cmdUtf2"
        Me.cmdUtf2.Text = "cmdUtf2"
        Me.cmdUtf4 = New System.Windows.Forms.Button()
        Me.cmdUtf4.Name = "cmdUtf4"
        Me.cmdUtf4.Text = "cmdUtf4"
        Me.cmdUtf5 = New System.Windows.Forms.Button()
        Me.cmdUtf5.Name = "cmdUtf5"
        Me.cmdUtf5.Text = "cmdUtf5"
        Me.cmdUtf9 = New System.Windows.Forms.Button()
        Me.cmdUtf9.Name = "cmdUtf9"
        Me.cmdUtf9.Text = "cmdUtf9"
        Me.cmdUtf10 = New System.Windows.Forms.Button()
        Me.cmdUtf10.Name = "cmdUtf10"
        Me.cmdUtf10.Text = "cmdUtf10"
        Me.cmdUtf11 = New System.Windows.Forms.Button()
        Me.cmdUtf11.Name = "cmdUtf11"
        Me.cmdUtf11.Text = "cmdUtf11"
        Me.cmdUtf12 = New System.Windows.Forms.Button()
        Me.cmdUtf12.Name = "cmdUtf12"
        Me.cmdUtf12.Text = "cmdUtf12"
        Me.cmdUtf6 = New System.Windows.Forms.Button()
        Me.cmdUtf6.Name = "cmdUtf6"
        Me.cmdUtf6.Text = "cmdUtf6"
        Me.cmdUtf7 = New System.Windows.Forms.Button()
        Me.cmdUtf7.Name = "cmdUtf7"
        Me.cmdUtf7.Text = "cmdUtf7"
        Me.cmdUtf1 = New System.Windows.Forms.Button()
        Me.cmdUtf1.Name = "cmdUtf1"
        Me.cmdUtf1.Text = "cmdUtf1"
        Me.cmdUtf18 = New System.Windows.Forms.Button()
        Me.cmdUtf18.Name = "cmdUtf18"
        Me.cmdUtf18.Text = "cmdUtf18"
        Me.cmdUtf20 = New System.Windows.Forms.Button()
        Me.cmdUtf20.Name = "cmdUtf20"
        Me.cmdUtf20.Text = "cmdUtf20"
        Me.cmdUtf23 = New System.Windows.Forms.Button()
        Me.cmdUtf23.Name = "cmdUtf23"
        Me.cmdUtf23.Text = "cmdUtf23"
        Me.cmdUtf24 = New System.Windows.Forms.Button()
        Me.cmdUtf24.Name = "cmdUtf24"
        Me.cmdUtf24.Text = "cmdUtf24"
        Me.cmdUtf19 = New System.Windows.Forms.Button()
        Me.cmdUtf19.Name = "cmdUtf19"
        Me.cmdUtf19.Text = "cmdUtf19"
        Me.cmdUtf22 = New System.Windows.Forms.Button()
        Me.cmdUtf22.Name = "cmdUtf22"
        Me.cmdUtf22.Text = "cmdUtf22"
        Me.cmdUtf25 = New System.Windows.Forms.Button()
        Me.cmdUtf25.Name = "cmdUtf25"
        Me.cmdUtf25.Text = "cmdUtf25"
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.PicDxStart = New System.Windows.Forms.Panel()
        Me.PicDxStart.Name = "PicDxStart"
        Me._cmdStart_0 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_0.Name = "_cmdStart_0"
        Me._cmdStart_0.Text = "_cmdStart_0"
        Me._cmdStart_70 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_70.Name = "_cmdStart_70"
        Me._cmdStart_70.Text = "_cmdStart_70"
        Me._cmdStart_71 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_71.Name = "_cmdStart_71"
        Me._cmdStart_71.Text = "_cmdStart_71"
        Me._cmdStart_72 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_72.Name = "_cmdStart_72"
        Me._cmdStart_72.Text = "_cmdStart_72"
        Me._cmdStart_73 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_73.Name = "_cmdStart_73"
        Me._cmdStart_73.Text = "_cmdStart_73"
        Me._cmdStart_74 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_74.Name = "_cmdStart_74"
        Me._cmdStart_74.Text = "_cmdStart_74"
        Me._cmdStart_75 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_75.Name = "_cmdStart_75"
        Me._cmdStart_75.Text = "_cmdStart_75"
        Me._cmdStart_2 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_2.Name = "_cmdStart_2"
        Me._cmdStart_2.Text = "_cmdStart_2"
        Me._cmdStart_1 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_1.Name = "_cmdStart_1"
        Me._cmdStart_1.Text = "_cmdStart_1"
        Me._cmdStart_8 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_8.Name = "_cmdStart_8"
        Me._cmdStart_8.Text = "_cmdStart_8"
        Me._cmdStart_6 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_6.Name = "_cmdStart_6"
        Me._cmdStart_6.Text = "_cmdStart_6"
        Me._cmdStart_10 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_10.Name = "_cmdStart_10"
        Me._cmdStart_10.Text = "_cmdStart_10"
        Me._cmdStart_11 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_11.Name = "_cmdStart_11"
        Me._cmdStart_11.Text = "_cmdStart_11"
        Me._cmdStart_9 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_9.Name = "_cmdStart_9"
        Me._cmdStart_9.Text = "_cmdStart_9"
        Me._cmdStart_3 = New OPUS.UI.General.OpusButton()
        Me._cmdStart_3.Name = "_cmdStart_3"
        Me._cmdStart_3.Text = "_cmdStart_3"
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.cmdFinn = New OPUS.UI.General.OpusButton()
        Me.cmdFinn.Name = "cmdFinn"
        Me.cmdFinn.Text = "cmdFinn"
        Me.cmdStart = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "CheckBox1"
        Me.DV = New System.Windows.Forms.DataGridView()
        Me.DV.Name = "DV"
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.PanelOrto = New System.Windows.Forms.Panel()
        Me.PanelOrto.Name = "PanelOrto"
        Me.PanelStatus = New System.Windows.Forms.Panel()
        Me.PanelStatus.Name = "PanelStatus"
        Me.PanelImaging = New System.Windows.Forms.Panel()
        Me.PanelImaging.Name = "PanelImaging"
        Me.grpDimaxis = New System.Windows.Forms.GroupBox()
        Me.grpDimaxis.Name = "grpDimaxis"
        Me.grpDimaxis.Text = "grpDimaxis"
        Me.tcImages = New System.Windows.Forms.TabControl()
        Me.tcImages.Name = "tcImages"
        Me.tabDate = New System.Windows.Forms.TabPage()
        Me.tabDate.Name = "tabDate"
        Me.tabDate.Text = "tabDate"
        Me.tvImgByDate = New System.Windows.Forms.TreeView()
        Me.tvImgByDate.Name = "tvImgByDate"
        Me.tabType = New System.Windows.Forms.TabPage()
        Me.tabType.Name = "tabType"
        Me.tabType.Text = "tabType"
        Me.tvImgByType = New System.Windows.Forms.TreeView()
        Me.tvImgByType.Name = "tvImgByType"
        Me.tabTeeth = New System.Windows.Forms.TabPage()
        Me.tabTeeth.Name = "tabTeeth"
        Me.tabTeeth.Text = "tabTeeth"
        Me.tvImgByTooth = New System.Windows.Forms.TreeView()
        Me.tvImgByTooth.Name = "tvImgByTooth"
        Me.BitmapViewer0 = New ctlCdrPreview()
        Me.BitmapViewer0.Name = "BitmapViewer0"
        Me.BitmapViewer1 = New ctlDxPreview()
        Me.BitmapViewer1.Name = "BitmapViewer1"
        Me.BitmapViewer2 = New ctlDxPreview()
        Me.BitmapViewer2.Name = "BitmapViewer2"
        Me.btnSplitterHor = New System.Windows.Forms.Button()
        Me.btnSplitterHor.Name = "btnSplitterHor"
        Me.btnSplitterHor.Text = "btnSplitterHor"
        Me.btnSplitterVer = New System.Windows.Forms.Button()
        Me.btnSplitterVer.Name = "btnSplitterVer"
        Me.btnSplitterVer.Text = "btnSplitterVer"
        Me.btnViewer = New System.Windows.Forms.Button()
        Me.btnViewer.Name = "btnViewer"
        Me.btnViewer.Text = "btnViewer"
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Text = "btnClear"
        Me.btnSplitterNone = New System.Windows.Forms.Button()
        Me.btnSplitterNone.Name = "btnSplitterNone"
        Me.btnSplitterNone.Text = "btnSplitterNone"
        Me.cmdKjEndreBilde = New System.Windows.Forms.Button()
        Me.cmdKjEndreBilde.Name = "cmdKjEndreBilde"
        Me.cmdKjEndreBilde.Text = "cmdKjEndreBilde"
        Me.mnuXray = New System.Windows.Forms.ContextMenu()
        Me.mnuDentool = New System.Windows.Forms.ContextMenu()
        Me.SaveDialogExportFile = New System.Windows.Forms.SaveFileDialog()
        Me.mnuSendFileToKELA = New System.Windows.Forms.MenuItem()
        Me.mnuSendFileToKELA.Text = "mnuSendFileToKELA"
        Me.mnuImplant = New System.Windows.Forms.MenuItem()
        Me.mnuImplant.Text = "mnuImplant"
        Me.mnuReport = New System.Windows.Forms.ContextMenu()
        Me.mnuAdverseReport = New System.Windows.Forms.MenuItem()
        Me.mnuAdverseReport.Text = "mnuAdverseReport"
        Me.lblKarensToolTip = New System.Windows.Forms.Label()
        Me.lblKarensToolTip.Name = "lblKarensToolTip"
        Me.lblKarensToolTip.Text = "lblKarensToolTip"
        Me.lblFraTill = New System.Windows.Forms.Label()
        Me.lblFraTill.Name = "lblFraTill"
        Me.lblFraTill.Text = "lblFraTill"
        Me.lblKarensVal = New System.Windows.Forms.Label()
        Me.lblKarensVal.Name = "lblKarensVal"
        Me.lblKarensVal.Text = "lblKarensVal"
        Me.lblKarens = New System.Windows.Forms.Label()
        Me.lblKarens.Name = "lblKarens"
        Me.lblKarens.Text = "lblKarens"
        Me.lblFKArvodeSum = New System.Windows.Forms.Label()
        Me.lblFKArvodeSum.Name = "lblFKArvodeSum"
        Me.lblFKArvodeSum.Text = "lblFKArvodeSum"
        Me.lblFKArvode = New System.Windows.Forms.Label()
        Me.lblFKArvode.Name = "lblFKArvode"
        Me.lblFKArvode.Text = "lblFKArvode"
        Me.lblTVR2008 = New System.Windows.Forms.Label()
        Me.lblTVR2008.Name = "lblTVR2008"
        Me.lblTVR2008.Text = "lblTVR2008"
        Me.lblTVR2008Sum = New System.Windows.Forms.Label()
        Me.lblTVR2008Sum.Name = "lblTVR2008Sum"
        Me.lblTVR2008Sum.Text = "lblTVR2008Sum"
        Me.lblPatAvgSum = New System.Windows.Forms.Label()
        Me.lblPatAvgSum.Name = "lblPatAvgSum"
        Me.lblPatAvgSum.Text = "lblPatAvgSum"
        Me.lblPatAvg = New System.Windows.Forms.Label()
        Me.lblPatAvg.Name = "lblPatAvg"
        Me.lblPatAvg.Text = "lblPatAvg"
        Me.lFBehSum = New System.Windows.Forms.Label()
        Me.lFBehSum.Name = "lFBehSum"
        Me.lFBehSum.Text = "lFBehSum"
        Me.lFSum = New System.Windows.Forms.Label()
        Me.lFSum.Name = "lFSum"
        Me.lFSum.Text = "lFSum"
        Me.lBehSum = New System.Windows.Forms.Label()
        Me.lBehSum.Name = "lBehSum"
        Me.lBehSum.Text = "lBehSum"
        Me.lSum = New System.Windows.Forms.Label()
        Me.lSum.Name = "lSum"
        Me.lSum.Text = "lSum"
        Me._pic_2 = New System.Windows.Forms.Panel()
        Me._pic_2.Name = "_pic_2"
        Me.picD = New System.Windows.Forms.Panel()
        Me.picD.Name = "picD"
        Me.picU = New System.Windows.Forms.Panel()
        Me.picU.Name = "picU"
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Label13"
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Label12"
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Label11"
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Label10"
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Label9"
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Label8"
        Me._KjTann_3 = New System.Windows.Forms.PictureBox()
        Me._KjTann_3.Name = "_KjTann_3"
        Me._KjTann_2 = New System.Windows.Forms.PictureBox()
        Me._KjTann_2.Name = "_KjTann_2"
        Me._KjTann_0 = New System.Windows.Forms.PictureBox()
        Me._KjTann_0.Name = "_KjTann_0"
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Label2"
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Label3"
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Label4"
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Label5"
        Me._KjTann_1 = New System.Windows.Forms.PictureBox()
        Me._KjTann_1.Name = "_KjTann_1"
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Label6"
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Label7"
        Me.OLE1 = New System.Windows.Forms.Label()
        Me.OLE1.Name = "OLE1"
        Me.OLE1.Text = "OLE1"
        Me.cmdPerio = New OPUS.UI.General.OpusButton()
        Me.cmdPerio.Name = "cmdPerio"
        Me.cmdPerio.Text = "cmdPerio"
        Me.cmdTVR2008List = New OPUS.UI.General.OpusButton()
        Me.cmdTVR2008List.Name = "cmdTVR2008List"
        Me.cmdTVR2008List.Text = "cmdTVR2008List"
        Me.pic = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.mJrGrid = New System.Windows.Forms.ContextMenu()
        Me.ctxMacro = New System.Windows.Forms.ContextMenu()
        Me.mVivJrTxt = New System.Windows.Forms.MenuItem()
        Me.mVivJrTxt.Text = "mVivJrTxt"
        Me.mnuSepAterforJournal = New System.Windows.Forms.MenuItem()
        Me.mnuSepAterforJournal.Text = "mnuSepAterforJournal"
        Me.mnuAterforJournal = New System.Windows.Forms.MenuItem()
        Me.mnuAterforJournal.Text = "mnuAterforJournal"
        Me.mSlett = New System.Windows.Forms.MenuItem()
        Me.mSlett.Text = "mSlett"
        Me.mSepSlett = New System.Windows.Forms.MenuItem()
        Me.mSepSlett.Text = "mSepSlett"
        Me.mnuSepSignJournal = New System.Windows.Forms.MenuItem()
        Me.mnuSepSignJournal.Text = "mnuSepSignJournal"
        Me.mnuSignJournal = New System.Windows.Forms.MenuItem()
        Me.mnuSignJournal.Text = "mnuSignJournal"
        Me.mAEndreBehTid = New System.Windows.Forms.MenuItem()
        Me.mAEndreBehTid.Text = "mAEndreBehTid"
        Me.mAEndreBel = New System.Windows.Forms.MenuItem()
        Me.mAEndreBel.Text = "mAEndreBel"
        Me.mChangeTreatmentDate = New System.Windows.Forms.MenuItem()
        Me.mChangeTreatmentDate.Text = "mChangeTreatmentDate"
        Me.mAEndre = New System.Windows.Forms.MenuItem()
        Me.mAEndre.Text = "mAEndre"
        Me.mAEndreFlater = New System.Windows.Forms.MenuItem()
        Me.mAEndreFlater.Text = "mAEndreFlater"
        Me.mHentDok = New System.Windows.Forms.MenuItem()
        Me.mHentDok.Text = "mHentDok"
        Me.mPrintDok = New System.Windows.Forms.MenuItem()
        Me.mPrintDok.Text = "mPrintDok"
        Me.menuitemGetRemittance = New System.Windows.Forms.MenuItem()
        Me.menuitemGetRemittance.Text = "menuitemGetRemittance"
        Me.mHentEpikrise = New System.Windows.Forms.MenuItem()
        Me.mHentEpikrise.Text = "mHentEpikrise"
        Me.mMotEpikrise = New System.Windows.Forms.MenuItem()
        Me.mMotEpikrise.Text = "mMotEpikrise"
        Me.mEndreTeknSeddel = New System.Windows.Forms.MenuItem()
        Me.mEndreTeknSeddel.Text = "mEndreTeknSeddel"
        Me.StatusButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusButton.Text = "StatusButton"
        Me.StatusButton.CheckOnClick = True
        Me.DentalSurgeonButton = New System.Windows.Forms.ToolStripButton()
        Me.DentalSurgeonButton.Text = "DentalSurgeonButton"
        Me.FindingsButton = New System.Windows.Forms.ToolStripButton()
        Me.FindingsButton.Text = "FindingsButton"
        Me.FindingsButton.CheckOnClick = True
        Me.DiagnosisButton = New System.Windows.Forms.ToolStripButton()
        Me.DiagnosisButton.Text = "DiagnosisButton"
        Me.DiagnosisButton.CheckOnClick = True
        Me.TherapyButton = New System.Windows.Forms.ToolStripButton()
        Me.TherapyButton.Text = "TherapyButton"
        Me.TherapyButton.CheckOnClick = True
        Me.CompletedButton = New System.Windows.Forms.ToolStripButton()
        Me.CompletedButton.Text = "CompletedButton"
        Me.CompletedButton.CheckOnClick = True
        Me.AdminButton = New System.Windows.Forms.ToolStripButton()
        Me.AdminButton.Text = "AdminButton"
        Me.colsButton = New System.Windows.Forms.ToolStripButton()
        Me.colsButton.Text = "colsButton"
        Me.cols2Button = New System.Windows.Forms.ToolStripButton()
        Me.cols2Button.Text = "cols2Button"
        Me.rowsButton = New System.Windows.Forms.ToolStripButton()
        Me.rowsButton.Text = "rowsButton"
        Me.toothnumbers = New System.Windows.Forms.ToolStripButton()
        Me.toothnumbers.Text = "toothnumbers"
        Me.oldGraphic = New System.Windows.Forms.ToolStripButton()
        Me.oldGraphic.Text = "oldGraphic"
        Me.expandGridButton = New System.Windows.Forms.ToolStripButton()
        Me.expandGridButton.Text = "expandGridButton"
        Me.selectButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.selectButton.Text = "selectButton"
        Me.HiddenButton = New System.Windows.Forms.ToolStripButton()
        Me.HiddenButton.Text = "HiddenButton"
        Me.DeletedButton = New System.Windows.Forms.ToolStripButton()
        Me.DeletedButton.Text = "DeletedButton"
        Me.filterDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.filterDropDownButton.Text = "filterDropDownButton"
        Me.endoFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.endoFilterButton.Text = "endoFilterButton"
        Me.konsFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.konsFilterButton.Text = "konsFilterButton"
        Me.perioFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.perioFilterButton.Text = "perioFilterButton"
        Me.orthoFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.orthoFilterButton.Text = "orthoFilterButton"
        Me.attachmentFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.attachmentFilterButton.Text = "attachmentFilterButton"
        Me.TMDFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.TMDFilterButton.Text = "TMDFilterButton"
        Me.kirFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.kirFilterButton.Text = "kirFilterButton"
        Me.trauFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.trauFilterButton.Text = "trauFilterButton"
        Me.implFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.implFilterButton.Text = "implFilterButton"
        Me.protFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.protFilterButton.Text = "protFilterButton"
        Me.divFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.divFilterButton.Text = "divFilterButton"
        Me.oralmedFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.oralmedFilterButton.Text = "oralmedFilterButton"
        Me.tidlbFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.tidlbFilterButton.Text = "tidlbFilterButton"
        Me.profyFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.profyFilterButton.Text = "profyFilterButton"
        Me.salgFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.salgFilterButton.Text = "salgFilterButton"
        Me.norradorFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.norradorFilterButton.Text = "norradorFilterButton"
        Me.teknFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.teknFilterButton.Text = "teknFilterButton"
        Me.overfFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.overfFilterButton.Text = "overfFilterButton"
        Me.insuranceClaimSavedButton = New System.Windows.Forms.ToolStripButton()
        Me.insuranceClaimSavedButton.Text = "insuranceClaimSavedButton"
        Me.txtFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.txtFilterButton.Text = "txtFilterButton"
        Me.paymentFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.paymentFilterButton.Text = "paymentFilterButton"
        Me.printoutFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.printoutFilterButton.Text = "printoutFilterButton"
        Me.deleteButton = New System.Windows.Forms.ToolStripButton()
        Me.deleteButton.Text = "deleteButton"
        Me.printButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.printButton.Text = "printButton"
        Me.settingsButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.settingsButton.Text = "settingsButton"
        Me.imagingButton = New System.Windows.Forms.ToolStripButton()
        Me.imagingButton.Text = "imagingButton"
        Me.SickFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.SickFilterButton.Text = "SickFilterButton"
        Me.HygienFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.HygienFilterButton.Text = "HygienFilterButton"
        Me.Beh1FilterButton = New System.Windows.Forms.ToolStripButton()
        Me.Beh1FilterButton.Text = "Beh1FilterButton"
        Me.Beh2FilterButton = New System.Windows.Forms.ToolStripButton()
        Me.Beh2FilterButton.Text = "Beh2FilterButton"
        Me.Beh3FilterButton = New System.Windows.Forms.ToolStripButton()
        Me.Beh3FilterButton.Text = "Beh3FilterButton"
        Me.DivTextFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.DivTextFilterButton.Text = "DivTextFilterButton"
        Me.DivMatFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.DivMatFilterButton.Text = "DivMatFilterButton"
        Me.BracketFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.BracketFilterButton.Text = "BracketFilterButton"
        Me.BueFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.BueFilterButton.Text = "BueFilterButton"
        Me.BondFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.BondFilterButton.Text = "BondFilterButton"
        Me.BehEvalFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.BehEvalFilterButton.Text = "BehEvalFilterButton"
        Me.ByEconomiFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.ByEconomiFilterButton.Text = "ByEconomiFilterButton"
        Me.ByEmployeeFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.ByEmployeeFilterButton.Text = "ByEmployeeFilterButton"
        Me.ResetAllFiltersButton = New System.Windows.Forms.ToolStripButton()
        Me.ResetAllFiltersButton.Text = "ResetAllFiltersButton"
        Me.USButton1 = New System.Windows.Forms.Button()
        Me.USButton1.Name = "USButton1"
        Me.USButton1.Text = "USButton1"
        Me.NORRADORButton1 = New System.Windows.Forms.Button()
        Me.NORRADORButton1.Name = "NORRADORButton1"
        Me.NORRADORButton1.Text = "NORRADORButton1"
        Me.JournalStatus1 = New OPUS.UI.Components.RecordGraphicsPanel()
        Me.JournalStatus1.Name = "JournalStatus1"
        Me.kjKasusTekst = New System.Windows.Forms.TextBox()
        Me.kjKasusTekst.Name = "kjKasusTekst"
        Me.chkEgenKlinikk = New System.Windows.Forms.CheckBox()
        Me.chkEgenKlinikk.Name = "chkEgenKlinikk"
        Me.chkEgenKlinikk.Text = "chkEgenKlinikk"
        Me.mnuGetDoctorCert = New System.Windows.Forms.MenuItem()
        Me.mnuGetDoctorCert.Text = "mnuGetDoctorCert"
        Me.mnuPrintDoctorCert = New System.Windows.Forms.MenuItem()
        Me.mnuPrintDoctorCert.Text = "mnuPrintDoctorCert"
        Me.mnuGetNAV0807 = New System.Windows.Forms.MenuItem()
        Me.mnuGetNAV0807.Text = "mnuGetNAV0807"
        Me.mnuPrintNAV0807 = New System.Windows.Forms.MenuItem()
        Me.mnuPrintNAV0807.Text = "mnuPrintNAV0807"
        Me.mnuCreateDKDFG = New System.Windows.Forms.MenuItem()
        Me.mnuCreateDKDFG.Text = "mnuCreateDKDFG"
        Me.mnuGetDKDFG = New System.Windows.Forms.MenuItem()
        Me.mnuGetDKDFG.Text = "mnuGetDKDFG"
        Me.mnuPrintDKDFG = New System.Windows.Forms.MenuItem()
        Me.mnuPrintDKDFG.Text = "mnuPrintDKDFG"
        Me.mnuSEFHPStatusHistory = New System.Windows.Forms.MenuItem()
        Me.mnuSEFHPStatusHistory.Text = "mnuSEFHPStatusHistory"
        Me.mnuHentKjOrtBehAvtale = New System.Windows.Forms.MenuItem()
        Me.mnuHentKjOrtBehAvtale.Text = "mnuHentKjOrtBehAvtale"
        Me.mnuVisKjOrtBehAvtale = New System.Windows.Forms.MenuItem()
        Me.mnuVisKjOrtBehAvtale.Text = "mnuVisKjOrtBehAvtale"
        Me.mnuHentKjOrtBehEval = New System.Windows.Forms.MenuItem()
        Me.mnuHentKjOrtBehEval.Text = "mnuHentKjOrtBehEval"
        Me.mnuHentKjOrtRegSkjema = New System.Windows.Forms.MenuItem()
        Me.mnuHentKjOrtRegSkjema.Text = "mnuHentKjOrtRegSkjema"
        Me.mnuAbonnement = New System.Windows.Forms.MenuItem()
        Me.mnuAbonnement.Text = "mnuAbonnement"
        Me.mnuVisHistorik = New System.Windows.Forms.MenuItem()
        Me.mnuVisHistorik.Text = "mnuVisHistorik"
        Me.mnuShowXML = New System.Windows.Forms.MenuItem()
        Me.mnuShowXML.Text = "mnuShowXML"
        Me.mnuTraumeskjema = New System.Windows.Forms.MenuItem()
        Me.mnuTraumeskjema.Text = "mnuTraumeskjema"
        Me.mnuPrintAll = New System.Windows.Forms.MenuItem()
        Me.mnuPrintAll.Text = "mnuPrintAll"
        Me.mJrGridSpes = New System.Windows.Forms.ContextMenu()
        Me.mSlettSpes = New System.Windows.Forms.MenuItem()
        Me.mSlettSpes.Text = "mSlettSpes"
        Me.mSpesFakt = New System.Windows.Forms.MenuItem()
        Me.mSpesFakt.Text = "mSpesFakt"
        Me.mSpesUfakt = New System.Windows.Forms.MenuItem()
        Me.mSpesUfakt.Text = "mSpesUfakt"
        Me.mnuSetTVRInclude = New System.Windows.Forms.MenuItem()
        Me.mnuSetTVRInclude.Text = "mnuSetTVRInclude"
        Me.mnuSetTVRExclude = New System.Windows.Forms.MenuItem()
        Me.mnuSetTVRExclude.Text = "mnuSetTVRExclude"
        Me.mnuCTakt = New System.Windows.Forms.ContextMenu()
        Me.mnuOpenCTakt = New System.Windows.Forms.MenuItem()
        Me.mnuOpenCTakt.Text = "mnuOpenCTakt"
        Me.mnuOpenPatient = New System.Windows.Forms.MenuItem()
        Me.mnuOpenPatient.Text = "mnuOpenPatient"
        Me.mnuOpenNewCase = New System.Windows.Forms.MenuItem()
        Me.mnuOpenNewCase.Text = "mnuOpenNewCase"
        Me.mPlanlagtUtskr = New System.Windows.Forms.ContextMenu()
        Me.mPlanlagtJrUtskr = New System.Windows.Forms.MenuItem()
        Me.mPlanlagtJrUtskr.Text = "mPlanlagtJrUtskr"
        Me.KostnadsoverslagM = New System.Windows.Forms.MenuItem()
        Me.KostnadsoverslagM.Text = "KostnadsoverslagM"
        Me.mnuKjOrtBehAvtale = New System.Windows.Forms.MenuItem()
        Me.mnuKjOrtBehAvtale.Text = "mnuKjOrtBehAvtale"
        Me.mnuPreRequest = New System.Windows.Forms.MenuItem()
        Me.mnuPreRequest.Text = "mnuPreRequest"
        Me.mnuPreRequestTVR2008 = New System.Windows.Forms.MenuItem()
        Me.mnuPreRequestTVR2008.Text = "mnuPreRequestTVR2008"
        Me.mnuPreRequestSTBTVR2008 = New System.Windows.Forms.MenuItem()
        Me.mnuPreRequestSTBTVR2008.Text = "mnuPreRequestSTBTVR2008"
        Me.mnuExecuteOrder = New System.Windows.Forms.MenuItem()
        Me.mnuExecuteOrder.Text = "mnuExecuteOrder"
        Me.mnuRemittanceHalsonet = New System.Windows.Forms.MenuItem()
        Me.mnuRemittanceHalsonet.Text = "mnuRemittanceHalsonet"
        Me.mnuRemittanceResponse = New System.Windows.Forms.MenuItem()
        Me.mnuRemittanceResponse.Text = "mnuRemittanceResponse"
        Me.mEpicriseBarChart = New System.Windows.Forms.MenuItem()
        Me.mEpicriseBarChart.Text = "mEpicriseBarChart"
        Me.mEpicriseVisualTeeth = New System.Windows.Forms.MenuItem()
        Me.mEpicriseVisualTeeth.Text = "mEpicriseVisualTeeth"
        Me.mGenEpi = New System.Windows.Forms.MenuItem()
        Me.mGenEpi.Text = "mGenEpi"
        Me.mSurgeryEpicrisis = New System.Windows.Forms.MenuItem()
        Me.mSurgeryEpicrisis.Text = "mSurgeryEpicrisis"
        Me.mTraume = New System.Windows.Forms.MenuItem()
        Me.mTraume.Text = "mTraume"
        Me.mMal = New System.Windows.Forms.MenuItem()
        Me.mMal.Text = "mMal"
        Me.mDocSystem = New System.Windows.Forms.MenuItem()
        Me.mDocSystem.Text = "mDocSystem"
        Me.mal1 = New System.Windows.Forms.MenuItem()
        Me.mal1.Text = "mal1"
        Me.mal2 = New System.Windows.Forms.MenuItem()
        Me.mal2.Text = "mal2"
        Me.mal3 = New System.Windows.Forms.MenuItem()
        Me.mal3.Text = "mal3"
        Me.mRediger = New System.Windows.Forms.MenuItem()
        Me.mRediger.Text = "mRediger"
        Me.EndreM = New System.Windows.Forms.ContextMenu()
        Me.SlettM = New System.Windows.Forms.MenuItem()
        Me.SlettM.Text = "SlettM"
        Me.EndreLinjeM = New System.Windows.Forms.MenuItem()
        Me.EndreLinjeM.Text = "EndreLinjeM"
        Me.UtfM = New System.Windows.Forms.MenuItem()
        Me.UtfM.Text = "UtfM"
        Me.mAEndreTekst = New System.Windows.Forms.MenuItem()
        Me.mAEndreTekst.Text = "mAEndreTekst"
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Button1"
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Button2"
        Me.PanelFilter1 = New System.Windows.Forms.Panel()
        Me.PanelFilter1.Name = "PanelFilter1"
        Me.chkVis1_7 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_7.Name = "chkVis1_7"
        Me.chkVis1_7.Text = "chkVis1_7"
        Me.chkVis1_6 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_6.Name = "chkVis1_6"
        Me.chkVis1_6.Text = "chkVis1_6"
        Me.chkVis1_5 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_5.Name = "chkVis1_5"
        Me.chkVis1_5.Text = "chkVis1_5"
        Me.chkVis1_4 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_4.Name = "chkVis1_4"
        Me.chkVis1_4.Text = "chkVis1_4"
        Me.chkVis1_3 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_3.Name = "chkVis1_3"
        Me.chkVis1_3.Text = "chkVis1_3"
        Me.chkVis1_2 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_2.Name = "chkVis1_2"
        Me.chkVis1_2.Text = "chkVis1_2"
        Me.chkVis1_1 = New System.Windows.Forms.CheckBox()
        Me.chkVis1_1.Name = "chkVis1_1"
        Me.chkVis1_1.Text = "chkVis1_1"
        Me.PanelTerapi = New System.Windows.Forms.Panel()
        Me.PanelTerapi.Name = "PanelTerapi"
        Me.cmdTerapi1 = New System.Windows.Forms.Button()
        Me.cmdTerapi1.Name = "cmdTerapi1"
        Me.cmdTerapi1.Text = "cmdTerapi1"
        Me.PanelFunn = New System.Windows.Forms.Panel()
        Me.PanelFunn.Name = "PanelFunn"
        Me.cmdFunn1 = New System.Windows.Forms.Button()
        Me.cmdFunn1.Name = "cmdFunn1"
        Me.cmdFunn1.Text = "cmdFunn1"
        Me.PanelFilter2 = New System.Windows.Forms.Panel()
        Me.PanelFilter2.Name = "PanelFilter2"
        Me.chkVis2_16 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_16.Name = "chkVis2_16"
        Me.chkVis2_16.Text = "chkVis2_16"
        Me.chkVis2_15 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_15.Name = "chkVis2_15"
        Me.chkVis2_15.Text = "chkVis2_15"
        Me.chkVis2_8 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_8.Name = "chkVis2_8"
        Me.chkVis2_8.Text = "chkVis2_8"
        Me.chkVis2_7 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_7.Name = "chkVis2_7"
        Me.chkVis2_7.Text = "chkVis2_7"
        Me.chkVis2_14 = New System.Windows.Forms.CheckBox()
        Me.chkVis2_14.Name = "chkVis2_14"
        Me.chkVis2_14.Text = "chkVis2_14"
        Me.mnuExSuperfluousTooth = New System.Windows.Forms.MenuItem()
        Me.mnuExSuperfluousTooth.Text = "mnuExSuperfluousTooth"
        Me.mAEndreMateriale = New System.Windows.Forms.MenuItem()
        Me.mAEndreMateriale.Text = "mAEndreMateriale"
        Me.cmdSearch = New OPUS.UI.General.OpusButton()
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Text = "cmdSearch"
        Me.mnuExaminationForm = New System.Windows.Forms.MenuItem()
        Me.mnuExaminationForm.Text = "mnuExaminationForm"
        Me.mnuChangeRefHon = New System.Windows.Forms.MenuItem()
        Me.mnuChangeRefHon.Text = "mnuChangeRefHon"
        Me.mnuChangeSTB = New System.Windows.Forms.MenuItem()
        Me.mnuChangeSTB.Text = "mnuChangeSTB"
        Me.mnuValidateTVR20082 = New System.Windows.Forms.MenuItem()
        Me.mnuValidateTVR20082.Text = "mnuValidateTVR20082"
        Me.mnuExportToFile = New System.Windows.Forms.MenuItem()
        Me.mnuExportToFile.Text = "mnuExportToFile"
        Me.mnuExportToFileGalbera = New System.Windows.Forms.MenuItem()
        Me.mnuExportToFileGalbera.Text = "mnuExportToFileGalbera"
        Me.mnuExportToFileSymfoni = New System.Windows.Forms.MenuItem()
        Me.mnuExportToFileSymfoni.Text = "mnuExportToFileSymfoni"
        Me.mnuExportToFileSymfoniOsterbrilato = New System.Windows.Forms.MenuItem()
        Me.mnuExportToFileSymfoniOsterbrilato.Text = "mnuExportToFileSymfoniOsterbrilato"
        Me.mnuExportToFileSymfoniVastmanland = New System.Windows.Forms.MenuItem()
        Me.mnuExportToFileSymfoniVastmanland.Text = "mnuExportToFileSymfoniVastmanland"
        Me.mEndreTK = New System.Windows.Forms.MenuItem()
        Me.mEndreTK.Text = "mEndreTK"
        Me.mnuUpdateFKHon = New System.Windows.Forms.MenuItem()
        Me.mnuUpdateFKHon.Text = "mnuUpdateFKHon"
        Me.mnuUpdateFKHon2 = New System.Windows.Forms.MenuItem()
        Me.mnuUpdateFKHon2.Text = "mnuUpdateFKHon2"
        Me.mnuChangeToNormalHon = New System.Windows.Forms.MenuItem()
        Me.mnuChangeToNormalHon.Text = "mnuChangeToNormalHon"
        Me.mnuSchick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom.Text = "mnuZoom"
        Me.cmdLANVIVIO = New OPUS.UI.General.OpusButton()
        Me.cmdLANVIVIO.Name = "cmdLANVIVIO"
        Me.cmdLANVIVIO.Text = "cmdLANVIVIO"
        Me.cmdQulan = New OPUS.UI.General.OpusButton()
        Me.cmdQulan.Name = "cmdQulan"
        Me.cmdQulan.Text = "cmdQulan"
        Me.mnuChangeBehDato = New System.Windows.Forms.MenuItem()
        Me.mnuChangeBehDato.Text = "mnuChangeBehDato"
        Me.mnuNav0807 = New System.Windows.Forms.MenuItem()
        Me.mnuNav0807.Text = "mnuNav0807"
        Me.mnuHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHide.Text = "mnuHide"
        Me.mnuShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShow.Text = "mnuShow"
        Me.mnuZoom5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom5.Text = "mnuZoom5"
        Me.mnuZoom10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom10.Text = "mnuZoom10"
        Me.mnuZoom15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom15.Text = "mnuZoom15"
        Me.mnuZoom20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom20.Text = "mnuZoom20"
        Me.mnuZoom25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom25.Text = "mnuZoom25"
        Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom100.Text = "mnuZoom100"
        Me.mnuZoom125 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom125.Text = "mnuZoom125"
        Me.mnuZoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom150.Text = "mnuZoom150"
        Me.mnuZoom175 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom175.Text = "mnuZoom175"
        Me.mnuZoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom200.Text = "mnuZoom200"
        Me.mnuZoom250 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom250.Text = "mnuZoom250"
        Me.mnuZoom300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom300.Text = "mnuZoom300"
        Me.mnuZoom400 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom400.Text = "mnuZoom400"
        Me.mnuZoom500 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom500.Text = "mnuZoom500"
        Me.mnuZoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom50.Text = "mnuZoom50"
        Me.mnuHelfoEDI = New System.Windows.Forms.MenuItem()
        Me.mnuHelfoEDI.Text = "mnuHelfoEDI"
        Me.mnuHelfoXML = New System.Windows.Forms.MenuItem()
        Me.mnuHelfoXML.Text = "mnuHelfoXML"
        Me.mDocsystemEdit = New System.Windows.Forms.MenuItem()
        Me.mDocsystemEdit.Text = "mDocsystemEdit"
        Me.mnuHelfoKrediter = New System.Windows.Forms.MenuItem()
        Me.mnuHelfoKrediter.Text = "mnuHelfoKrediter"
        Me.mnuStudent = New System.Windows.Forms.ContextMenu()
        Me.mnuStudentOK = New System.Windows.Forms.MenuItem()
        Me.mnuStudentOK.Text = "mnuStudentOK"
        Me.mnuReject = New System.Windows.Forms.MenuItem()
        Me.mnuReject.Text = "mnuReject"
        Me.mnuAccept = New System.Windows.Forms.MenuItem()
        Me.mnuAccept.Text = "mnuAccept"
        Me.mnuAcceptAndActivate = New System.Windows.Forms.MenuItem()
        Me.mnuAcceptAndActivate.Text = "mnuAcceptAndActivate"
        Me.mnuAcceptActivateSign = New System.Windows.Forms.MenuItem()
        Me.mnuAcceptActivateSign.Text = "mnuAcceptActivateSign"
        Me.mnuStudentRemove = New System.Windows.Forms.MenuItem()
        Me.mnuStudentRemove.Text = "mnuStudentRemove"
        Me.mnuFileHandler = New System.Windows.Forms.ContextMenu()
        Me.mnuEQulan = New System.Windows.Forms.ContextMenu()
        Me.mnuEreceptHandler = New System.Windows.Forms.ContextMenu()
        Me.cboBehForm = New OPUS.UI.General.OpusComboBox()
        Me.cboBehForm.Name = "cboBehForm"
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1.Name = "Column1"
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2.Name = "Column2"
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3.Name = "Column3"
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4.Name = "Column4"
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5.Name = "Column5"
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6.Name = "Column6"
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7.Name = "Column7"
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8.Name = "Column8"
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9.Name = "Column9"
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10.Name = "Column10"
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11.Name = "Column11"
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12.Name = "Column12"
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13.Name = "Column13"
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14.Name = "Column14"
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15.Name = "Column15"
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16.Name = "Column16"
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17.Name = "Column17"
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18.Name = "Column18"
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19.Name = "Column19"
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20.Name = "Column20"
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21.Name = "Column21"
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column22.Name = "Column22"
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column23.Name = "Column23"
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24.Name = "Column24"
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column25.Name = "Column25"
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26.Name = "Column26"
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column27.Name = "Column27"
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28.Name = "Column28"
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29.Name = "Column29"
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column30.Name = "Column30"
        Me.Column31 = New OPUS.UI.General.OpusComparableDataGridViewImageColumn()
        Me.Column31.Name = "Column31"
        Me.mLockLine = New System.Windows.Forms.MenuItem()
        Me.mLockLine.Text = "mLockLine"
        Me.mUnLockLine = New System.Windows.Forms.MenuItem()
        Me.mUnLockLine.Text = "mUnLockLine"
        Me.mLineDelete = New System.Windows.Forms.MenuItem()
        Me.mLineDelete.Text = "mLineDelete"
        Me.mLineDeletePerm = New System.Windows.Forms.MenuItem()
        Me.mLineDeletePerm.Text = "mLineDeletePerm"
        Me.mnuHelfoApprec = New System.Windows.Forms.MenuItem()
        Me.mnuHelfoApprec.Text = "mnuHelfoApprec"
        Me.mnuStatusColor = New System.Windows.Forms.ContextMenu()
        Me.StatusColorRed = New System.Windows.Forms.MenuItem()
        Me.StatusColorRed.Text = "StatusColorRed"
        Me.StatusColorGreen = New System.Windows.Forms.MenuItem()
        Me.StatusColorGreen.Text = "StatusColorGreen"
        Me.StatusColorBlue = New System.Windows.Forms.MenuItem()
        Me.StatusColorBlue.Text = "StatusColorBlue"
        Me.StatusColorNone = New System.Windows.Forms.MenuItem()
        Me.StatusColorNone.Text = "StatusColorNone"
        Me.mnuRecOrthoTreatContInRet = New System.Windows.Forms.MenuItem()
        Me.mnuRecOrthoTreatContInRet.Text = "mnuRecOrthoTreatContInRet"
        Me.mnuReports = New System.Windows.Forms.MenuItem()
        Me.mnuReports.Text = "mnuReports"
        Me.mnuGetReport = New System.Windows.Forms.MenuItem()
        Me.mnuGetReport.Text = "mnuGetReport"
        Me.mnuRemoveReport = New System.Windows.Forms.MenuItem()
        Me.mnuRemoveReport.Text = "mnuRemoveReport"
        Me.mnuShowTreatmentRequest = New System.Windows.Forms.MenuItem()
        Me.mnuShowTreatmentRequest.Text = "mnuShowTreatmentRequest"
        Me.mnuTreatmentRequest = New System.Windows.Forms.MenuItem()
        Me.mnuTreatmentRequest.Text = "mnuTreatmentRequest"
        Me.mnuRecall = New System.Windows.Forms.MenuItem()
        Me.mnuRecall.Text = "mnuRecall"
        Me.mnuJournalPrintAnonymous = New System.Windows.Forms.MenuItem()
        Me.mnuJournalPrintAnonymous.Text = "mnuJournalPrintAnonymous"
        Me.mnuEQulanOpen = New System.Windows.Forms.MenuItem()
        Me.mnuEQulanOpen.Text = "mnuEQulanOpen"
        Me.mnuEqulanPatient = New System.Windows.Forms.MenuItem()
        Me.mnuEqulanPatient.Text = "mnuEqulanPatient"
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Text = "lblLoading"
        Me.lblInactive = New System.Windows.Forms.Label()
        Me.lblInactive.Name = "lblInactive"
        Me.lblInactive.Text = "lblInactive"
        Me.mnuDeviation = New System.Windows.Forms.MenuItem()
        Me.mnuDeviation.Text = "mnuDeviation"
        Me.mnuNewDeviation = New System.Windows.Forms.MenuItem()
        Me.mnuNewDeviation.Text = "mnuNewDeviation"
        Me.mnuJournalRowSendRemittanceResponce = New System.Windows.Forms.MenuItem()
        Me.mnuJournalRowSendRemittanceResponce.Text = "mnuJournalRowSendRemittanceResponce"
        Me.mnuChgToSpecRefPrice = New System.Windows.Forms.MenuItem()
        Me.mnuChgToSpecRefPrice.Text = "mnuChgToSpecRefPrice"
        Me.mnuHelfoSoknad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelfoSoknad.Text = "mnuHelfoSoknad"
        Me.mnuHelfoSoknadTillegg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelfoSoknadTillegg.Text = "mnuHelfoSoknadTillegg"
        Me.mnuHelfoDeloppgjor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelfoDeloppgjor.Text = "mnuHelfoDeloppgjor"
        Me.mnuHelfoOppgjor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelfoOppgjor.Text = "mnuHelfoOppgjor"
        Me.mnuHelfoDelregning = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelfoDelregning.Text = "mnuHelfoDelregning"
        Me.mnuHelfoRegning = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelfoRegning.Text = "mnuHelfoRegning"
        Me.mnuHelfoPopUp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExaminationFormSv3 = New System.Windows.Forms.MenuItem()
        Me.mnuExaminationFormSv3.Text = "mnuExaminationFormSv3"
        Me.mnuExaminationFormSv3Shm = New System.Windows.Forms.MenuItem()
        Me.mnuExaminationFormSv3Shm.Text = "mnuExaminationFormSv3Shm"
        Me.mnuGetSv3FormFi = New System.Windows.Forms.MenuItem()
        Me.mnuGetSv3FormFi.Text = "mnuGetSv3FormFi"
        Me.mnuEditSv3FormFi = New System.Windows.Forms.MenuItem()
        Me.mnuEditSv3FormFi.Text = "mnuEditSv3FormFi"
        Me.mnuPrintSv3FormFi = New System.Windows.Forms.MenuItem()
        Me.mnuPrintSv3FormFi.Text = "mnuPrintSv3FormFi"
        Me.mnuChangeTechnicianAmount = New System.Windows.Forms.MenuItem()
        Me.mnuChangeTechnicianAmount.Text = "mnuChangeTechnicianAmount"
        Me.mnuExportToFileMunter = New System.Windows.Forms.MenuItem()
        Me.mnuExportToFileMunter.Text = "mnuExportToFileMunter"
        Me.mnuEndSubscription = New System.Windows.Forms.MenuItem()
        Me.mnuEndSubscription.Text = "mnuEndSubscription"
        Me.cmdEreceptNorwayStartPatient = New OPUS.UI.General.OpusButton()
        Me.cmdEreceptNorwayStartPatient.Name = "cmdEreceptNorwayStartPatient"
        Me.cmdEreceptNorwayStartPatient.Text = "cmdEreceptNorwayStartPatient"
        Me.kjHPRNr = New System.Windows.Forms.TextBox()
        Me.kjHPRNr.Name = "kjHPRNr"
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Label30"
        Me.mnuSjukraApplication = New System.Windows.Forms.MenuItem()
        Me.mnuSjukraApplication.Text = "mnuSjukraApplication"
        Me.mnuSjukraApplication1 = New System.Windows.Forms.MenuItem()
        Me.mnuSjukraApplication1.Name = "mnuSjukraApplication1"
        Me.mnuSjukraApplication1.Text = "mnuSjukraApplication1"
        Me.mnuSjukraApplication2 = New System.Windows.Forms.MenuItem()
        Me.mnuSjukraApplication2.Name = "mnuSjukraApplication2"
        Me.mnuSjukraApplication2.Text = "mnuSjukraApplication2"
        Me.mnuSjukraApplication3 = New System.Windows.Forms.MenuItem()
        Me.mnuSjukraApplication3.Name = "mnuSjukraApplication3"
        Me.mnuSjukraApplication3.Text = "mnuSjukraApplication3"
        Me.mnuSjukraApplication4 = New System.Windows.Forms.MenuItem()
        Me.mnuSjukraApplication4.Name = "mnuSjukraApplication4"
        Me.mnuSjukraApplication4.Text = "mnuSjukraApplication4"
        Me.mnuSjukraApplication5 = New System.Windows.Forms.MenuItem()
        Me.mnuSjukraApplication5.Name = "mnuSjukraApplication5"
        Me.mnuSjukraApplication5.Text = "mnuSjukraApplication5"
        Me.mnuSignatureCreate = New System.Windows.Forms.MenuItem()
        Me.mnuSignatureCreate.Text = "mnuSignatureCreate"
        Me.mnuSignatureHistory = New System.Windows.Forms.MenuItem()
        Me.mnuSignatureHistory.Text = "mnuSignatureHistory"
        Me.mnuChangeBuyersReference = New System.Windows.Forms.MenuItem()
        Me.mnuChangeBuyersReference.Text = "mnuChangeBuyersReference"
        Me.mnuChangeEHFReference = New System.Windows.Forms.MenuItem()
        Me.mnuChangeEHFReference.Text = "mnuChangeEHFReference"
        Me.cmdSFM = New OPUS.UI.General.OpusButton()
        Me.cmdSFM.Name = "cmdSFM"
        Me.cmdSFM.Text = "cmdSFM"
        Me.lblKjHenvisningsDato = New System.Windows.Forms.Label()
        Me.lblKjHenvisningsDato.Name = "lblKjHenvisningsDato"
        Me.lblKjHenvisningsDato.Text = "lblKjHenvisningsDato"
        Me.txtKjHenvisningsDato = New System.Windows.Forms.TextBox()
        Me.txtKjHenvisningsDato.Name = "txtKjHenvisningsDato"
        CType(Me.Status1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.cmdStart.SetIndex(Me._cmdStart_0, CType(0, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_70, CType(70, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_71, CType(71, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_72, CType(72, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_73, CType(73, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_74, CType(74, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_75, CType(75, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_2, CType(2, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_1, CType(1, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_8, CType(8, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_6, CType(6, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_10, CType(10, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_11, CType(11, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_9, CType(9, Short))
        Me.cmdStart.SetIndex(Me._cmdStart_3, CType(3, Short))
        Me.pic.SetIndex(Me._pic_2, CType(2, Short))
        Me.ToolStrip1.Items.Add(Me.StudentButton)
        Me.ToolStrip1.Items.Add(Me.btnPsychologistDiagnose)
        Me.ToolStrip1.Items.Add(Me.btnPsychologistPlanned)
        Me.ToolStrip1.Items.Add(Me.btnPsychologistCompleted)
        Me.ToolStrip1.Items.Add(Me.mtFilterButton)
        Me.ToolStrip1.Items.Add(Me.PlannedButton)
        Me.mJrGrid.MenuItems.Add(Me.mUtskrift)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftSpes)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrint)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintRegular)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintSSN)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintSpec)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintSpecRegular)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintSpecSSN)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftKortbet)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftKortbetBeggeEks)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftKortbetKundeEks)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftKortbetKlinikkEks)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftSpesKortBet)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftSpesKortBetBeggeEks)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftSpesKortBetKundeEks)
        Me.mJrGrid.MenuItems.Add(Me.mUtskriftSpesKortBetKlinikkEks)
        Me.mJrGrid.MenuItems.Add(Me.mJrEndoJuster)
        Me.mJrGrid.MenuItems.Add(Me.mPerioReg)
        Me.mJrGrid.MenuItems.Add(Me.mDeletePartInvoice)
        Me.mJrGrid.MenuItems.Add(Me.mBetOpp)
        Me.mJrGrid.MenuItems.Add(Me.mEndreBeh)
        Me.mJrGrid.MenuItems.Add(Me.mKostOverslag)
        Me.mJrGrid.MenuItems.Add(Me.mEndoReg)
        Me.mJrGrid.MenuItems.Add(Me.mnuFlyttHenvisning)
        Me.mJrGrid.MenuItems.Add(Me.mnuGenEpi)
        Me.mJrGrid.MenuItems.Add(Me.mnuMottattGenEpi)
        Me.mJrGrid.MenuItems.Add(Me.mnuMottattHenvisning)
        Me.mJrGrid.MenuItems.Add(Me.mnuMottattHenvisningAddDate)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintReminder)
        Me.mJrGrid.MenuItems.Add(Me.mnuGetSurgeryEpicrisis)
        Me.mJrGrid.MenuItems.Add(Me.mnuGetPreRequestCTakt)
        Me.mJrGrid.MenuItems.Add(Me.mnuGetPreRequest)
        Me.mJrGrid.MenuItems.Add(Me.mnuOpenApplication)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintPreRequest)
        Me.mJrGrid.MenuItems.Add(Me.mnuRefSkjema)
        Me.mJrGrid.MenuItems.Add(Me.mnuFKassen)
        Me.mJrGrid.MenuItems.Add(Me.mnuRemittanceCancel)
        Me.mJrGrid.MenuItems.Add(Me.mnuShowDialogue)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintDialogue)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuValidateTVR2008)
        Me.mnuJourKjOrtBilde.MenuItems.Add(Me.mnuJourBildeSeEndre)
        Me.mnuJourKjOrtBilde.MenuItems.Add(Me.mnuJourBildeListe)
        Me.mnuChangeDivision.MenuItems.Add(Me.mnuChangeDiv)
        Me.mnuChangeDivision.MenuItems.Add(Me.mNormalDiv)
        Me.mnuChangeDivision.MenuItems.Add(Me.mPatientDiv)
        Me.mnuChangeDivision.MenuItems.Add(Me.mFKDiv)
        Me.mnuChangeDivision.MenuItems.Add(Me.mIncrCompDiv)
        Me.mnuChangeDivision.MenuItems.Add(Me.mAldre65)
        Me.mTerapi.MenuItems.Add(Me.mTGen)
        Me.mTerapi.MenuItems.Add(Me.mTEndo)
        Me.mTerapi.MenuItems.Add(Me.mTPerio)
        Me.mnuTkPopup.MenuItems.Add(Me.mnuTkSoknad)
        Me.mnuTkPopup.MenuItems.Add(Me.mnuTkSoknadTillegg)
        Me.mnuTkPopup.MenuItems.Add(Me.mnuTkDelOppgjor)
        Me.mnuTkPopup.MenuItems.Add(Me.mnuTkOppgjor)
        Me.mnuTkPopup.MenuItems.Add(Me.mnuTkDelregning)
        Me.mnuTkPopup.MenuItems.Add(Me.mnuTkRegning)
        Me.mnuJournalHidden.MenuItems.Add(Me.mnuShowJournalID)
        Me.KariesM.MenuItems.Add(Me._mKaries_1)
        Me.KariesM.MenuItems.Add(Me._mKaries_2)
        Me.KariesM.MenuItems.Add(Me._mKaries_3)
        Me.KariesM.MenuItems.Add(Me._mKaries_4)
        Me.KariesM.MenuItems.Add(Me._mKaries_5)
        Me.KariesM.MenuItems.Add(Me._mKaries_6)
        Me.mFunn.MenuItems.Add(Me.mFGen)
        Me.mFunn.MenuItems.Add(Me.mFEndo)
        Me.mFunn.MenuItems.Add(Me.mFPerio)
        Me.TidlM.MenuItems.Add(Me.TAmalgamM)
        Me.TidlM.MenuItems.Add(Me.TannfargetM)
        Me.TidlM.MenuItems.Add(Me.TFasadeM)
        Me.TidlM.MenuItems.Add(Me.TFissurM)
        Me.ToolStrip1.Items.Add(Me.flashButton)
        Me.mJrGrid.MenuItems.Add(Me.TMidlM)
        Me.mJrGrid.MenuItems.Add(Me.TGullM)
        Me.mJrGrid.MenuItems.Add(Me.TPorsM)
        Me.mJrGrid.MenuItems.Add(Me.TKroneM)
        Me.mJrGrid.MenuItems.Add(Me.TBropilarM)
        Me.mJrGrid.MenuItems.Add(Me.TBroleddM)
        Me.mJrGrid.MenuItems.Add(Me.TProteseM)
        Me.mJrGrid.MenuItems.Add(Me.TEndodoM)
        Me.mJrGrid.MenuItems.Add(Me.TImplantatM)
        Me.mStatus.MenuItems.Add(Me.MotEpikrise)
        Me.mStatus.MenuItems.Add(Me.MotHenvisning)
        Me.mStatus.MenuItems.Add(Me.mChangeRefDentist)
        Me.mStatus.MenuItems.Add(Me.GenEpikrise)
        Me.mStatus.MenuItems.Add(Me.mIkkeInnkGrKap)
        Me.mStatus.MenuItems.Add(Me.mIkkeInnkIflPlan)
        Me.mStatus.MenuItems.Add(Me.mFerdig)
        Me.mStatus.MenuItems.Add(Me.mIkkeMøtt)
        Me.mStatus.MenuItems.Add(Me.mNeiTakk)
        Me.mStatus.MenuItems.Add(Me.mSluttet)
        Me.mStatus.MenuItems.Add(Me.mDød)
        Me.VelgM.MenuItems.Add(Me.AvbrytM)
        Me.VelgM.MenuItems.Add(Me.Sep1)
        Me.VelgM.MenuItems.Add(Me.MerkMTSettM)
        Me.VelgM.MenuItems.Add(Me.Merk28M)
        Me.VelgM.MenuItems.Add(Me.MerkOverM)
        Me.VelgM.MenuItems.Add(Me.MerkUnderM)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuPrintLists)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuPrintMaterialList)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuPrintTreatmList)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuPrintXrayList)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuPrintAllAboveList)
        Me.mUtførtUtskr.MenuItems.Add(Me.JournalM)
        Me.mUtførtUtskr.MenuItems.Add(Me.mHenvisning)
        Me.mUtførtUtskr.MenuItems.Add(Me.mHenvisningOrto)
        Me.mUtførtUtskr.MenuItems.Add(Me.mTeknikerseddel)
        Me.mUtførtUtskr.MenuItems.Add(Me.mEpikrise)
        Me.mUtførtUtskr.MenuItems.Add(Me.mEpiEndo)
        Me.mUtførtUtskr.MenuItems.Add(Me.mEpiPerio)
        Me.mnuDentool.MenuItems.Add(Me.mnuSendFileToKELA)
        Me.ctxMacro.MenuItems.Add(Me.mVivJrTxt)
        Me.mJrGrid.MenuItems.Add(Me.mnuSepAterforJournal)
        Me.mJrGrid.MenuItems.Add(Me.mnuAterforJournal)
        Me.mJrGrid.MenuItems.Add(Me.mSlett)
        Me.mJrGrid.MenuItems.Add(Me.mSepSlett)
        Me.mJrGrid.MenuItems.Add(Me.mnuSepSignJournal)
        Me.mJrGrid.MenuItems.Add(Me.mnuSignJournal)
        Me.mJrGrid.MenuItems.Add(Me.mAEndreBehTid)
        Me.mJrGrid.MenuItems.Add(Me.mAEndreBel)
        Me.ctxMacro.MenuItems.Add(Me.mChangeTreatmentDate)
        Me.mJrGrid.MenuItems.Add(Me.mAEndre)
        Me.mJrGrid.MenuItems.Add(Me.mAEndreFlater)
        Me.ctxMacro.MenuItems.Add(Me.mHentDok)
        Me.ctxMacro.MenuItems.Add(Me.mPrintDok)
        Me.ctxMacro.MenuItems.Add(Me.menuitemGetRemittance)
        Me.ctxMacro.MenuItems.Add(Me.mHentEpikrise)
        Me.ctxMacro.MenuItems.Add(Me.mMotEpikrise)
        Me.ctxMacro.MenuItems.Add(Me.mEndreTeknSeddel)
        Me.ToolStrip1.Items.Add(Me.StatusButton)
        Me.ToolStrip1.Items.Add(Me.DentalSurgeonButton)
        Me.ToolStrip1.Items.Add(Me.FindingsButton)
        Me.ToolStrip1.Items.Add(Me.DiagnosisButton)
        Me.ToolStrip1.Items.Add(Me.TherapyButton)
        Me.ToolStrip1.Items.Add(Me.CompletedButton)
        Me.ToolStrip1.Items.Add(Me.AdminButton)
        Me.ToolStrip1.Items.Add(Me.colsButton)
        Me.ToolStrip1.Items.Add(Me.cols2Button)
        Me.ToolStrip1.Items.Add(Me.rowsButton)
        Me.ToolStrip1.Items.Add(Me.toothnumbers)
        Me.ToolStrip1.Items.Add(Me.oldGraphic)
        Me.ToolStrip1.Items.Add(Me.expandGridButton)
        Me.ToolStrip1.Items.Add(Me.selectButton)
        Me.ToolStrip1.Items.Add(Me.HiddenButton)
        Me.ToolStrip1.Items.Add(Me.DeletedButton)
        Me.ToolStrip1.Items.Add(Me.filterDropDownButton)
        Me.ToolStrip1.Items.Add(Me.endoFilterButton)
        Me.ToolStrip1.Items.Add(Me.konsFilterButton)
        Me.ToolStrip1.Items.Add(Me.perioFilterButton)
        Me.ToolStrip1.Items.Add(Me.orthoFilterButton)
        Me.ToolStrip1.Items.Add(Me.attachmentFilterButton)
        Me.ToolStrip1.Items.Add(Me.TMDFilterButton)
        Me.ToolStrip1.Items.Add(Me.kirFilterButton)
        Me.ToolStrip1.Items.Add(Me.trauFilterButton)
        Me.ToolStrip1.Items.Add(Me.implFilterButton)
        Me.ToolStrip1.Items.Add(Me.protFilterButton)
        Me.ToolStrip1.Items.Add(Me.divFilterButton)
        Me.ToolStrip1.Items.Add(Me.oralmedFilterButton)
        Me.ToolStrip1.Items.Add(Me.tidlbFilterButton)
        Me.ToolStrip1.Items.Add(Me.profyFilterButton)
        Me.ToolStrip1.Items.Add(Me.salgFilterButton)
        Me.ToolStrip1.Items.Add(Me.norradorFilterButton)
        Me.ToolStrip1.Items.Add(Me.teknFilterButton)
        Me.ToolStrip1.Items.Add(Me.overfFilterButton)
        Me.ToolStrip1.Items.Add(Me.insuranceClaimSavedButton)
        Me.ToolStrip1.Items.Add(Me.txtFilterButton)
        Me.ToolStrip1.Items.Add(Me.paymentFilterButton)
        Me.ToolStrip1.Items.Add(Me.printoutFilterButton)
        Me.ToolStrip1.Items.Add(Me.deleteButton)
        Me.ToolStrip1.Items.Add(Me.printButton)
        Me.ToolStrip1.Items.Add(Me.settingsButton)
        Me.ToolStrip1.Items.Add(Me.imagingButton)
        Me.ToolStrip1.Items.Add(Me.SickFilterButton)
        Me.ToolStrip1.Items.Add(Me.HygienFilterButton)
        Me.ToolStrip1.Items.Add(Me.Beh1FilterButton)
        Me.ToolStrip1.Items.Add(Me.Beh2FilterButton)
        Me.ToolStrip1.Items.Add(Me.Beh3FilterButton)
        Me.ToolStrip1.Items.Add(Me.DivTextFilterButton)
        Me.ToolStrip1.Items.Add(Me.DivMatFilterButton)
        Me.ToolStrip1.Items.Add(Me.BracketFilterButton)
        Me.ToolStrip1.Items.Add(Me.BueFilterButton)
        Me.ToolStrip1.Items.Add(Me.BondFilterButton)
        Me.ToolStrip1.Items.Add(Me.BehEvalFilterButton)
        Me.ToolStrip1.Items.Add(Me.ByEconomiFilterButton)
        Me.ToolStrip1.Items.Add(Me.ByEmployeeFilterButton)
        Me.ToolStrip1.Items.Add(Me.ResetAllFiltersButton)
        Me.mJrGrid.MenuItems.Add(Me.mnuGetDoctorCert)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintDoctorCert)
        Me.mJrGrid.MenuItems.Add(Me.mnuGetNAV0807)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintNAV0807)
        Me.mJrGrid.MenuItems.Add(Me.mnuCreateDKDFG)
        Me.mJrGrid.MenuItems.Add(Me.mnuGetDKDFG)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintDKDFG)
        Me.mJrGrid.MenuItems.Add(Me.mnuSEFHPStatusHistory)
        Me.mJrGrid.MenuItems.Add(Me.mnuHentKjOrtBehAvtale)
        Me.mJrGrid.MenuItems.Add(Me.mnuVisKjOrtBehAvtale)
        Me.mJrGrid.MenuItems.Add(Me.mnuHentKjOrtBehEval)
        Me.mJrGrid.MenuItems.Add(Me.mnuHentKjOrtRegSkjema)
        Me.mJrGrid.MenuItems.Add(Me.mnuAbonnement)
        Me.mJrGrid.MenuItems.Add(Me.mnuVisHistorik)
        Me.mJrGrid.MenuItems.Add(Me.mnuShowXML)
        Me.mJrGrid.MenuItems.Add(Me.mnuTraumeskjema)
        Me.mJrGrid.MenuItems.Add(Me.mnuPrintAll)
        Me.mJrGridSpes.MenuItems.Add(Me.mSlettSpes)
        Me.mJrGridSpes.MenuItems.Add(Me.mSpesFakt)
        Me.mJrGridSpes.MenuItems.Add(Me.mSpesUfakt)
        Me.mJrGridSpes.MenuItems.Add(Me.mnuSetTVRInclude)
        Me.mJrGridSpes.MenuItems.Add(Me.mnuSetTVRExclude)
        Me.mnuCTakt.MenuItems.Add(Me.mnuOpenCTakt)
        Me.mnuCTakt.MenuItems.Add(Me.mnuOpenPatient)
        Me.mnuCTakt.MenuItems.Add(Me.mnuOpenNewCase)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mPlanlagtJrUtskr)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.KostnadsoverslagM)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuKjOrtBehAvtale)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuPreRequest)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuPreRequestTVR2008)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuPreRequestSTBTVR2008)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuExecuteOrder)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuRemittanceHalsonet)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuRemittanceResponse)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mEpicriseBarChart)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mEpicriseVisualTeeth)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mGenEpi)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mSurgeryEpicrisis)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mTraume)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mal1)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mal2)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mal3)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mRediger)
        Me.EndreM.MenuItems.Add(Me.SlettM)
        Me.EndreM.MenuItems.Add(Me.EndreLinjeM)
        Me.EndreM.MenuItems.Add(Me.UtfM)
        Me.mJrGrid.MenuItems.Add(Me.mAEndreTekst)
        Me.EndreM.MenuItems.Add(Me.mnuExSuperfluousTooth)
        Me.EndreM.MenuItems.Add(Me.mAEndreMateriale)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuExaminationForm)
        Me.mnuJournalHidden.MenuItems.Add(Me.mnuChangeRefHon)
        Me.mnuJournalHidden.MenuItems.Add(Me.mnuChangeSTB)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuValidateTVR20082)
        Me.EndreM.MenuItems.Add(Me.mnuExportToFile)
        Me.EndreM.MenuItems.Add(Me.mnuExportToFileGalbera)
        Me.EndreM.MenuItems.Add(Me.mnuExportToFileSymfoni)
        Me.EndreM.MenuItems.Add(Me.mnuExportToFileSymfoniOsterbrilato)
        Me.EndreM.MenuItems.Add(Me.mnuExportToFileSymfoniVastmanland)
        Me.EndreM.MenuItems.Add(Me.mEndreTK)
        Me.mnuJournalHidden.MenuItems.Add(Me.mnuUpdateFKHon)
        Me.EndreM.MenuItems.Add(Me.mnuUpdateFKHon2)
        Me.EndreM.MenuItems.Add(Me.mnuChangeToNormalHon)
        Me.mnuSchick.Items.Add(Me.mnuZoom)
        Me.mnuJournalHidden.MenuItems.Add(Me.mnuChangeBehDato)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuNav0807)
        Me.mnuSchick.Items.Add(Me.mnuHide)
        Me.mnuSchick.Items.Add(Me.mnuShow)
        Me.mnuSchick.Items.Add(Me.mnuZoom5)
        Me.mnuSchick.Items.Add(Me.mnuZoom10)
        Me.mnuSchick.Items.Add(Me.mnuZoom15)
        Me.mnuSchick.Items.Add(Me.mnuZoom20)
        Me.mnuSchick.Items.Add(Me.mnuZoom25)
        Me.mnuSchick.Items.Add(Me.mnuZoom100)
        Me.mnuSchick.Items.Add(Me.mnuZoom125)
        Me.mnuSchick.Items.Add(Me.mnuZoom150)
        Me.mnuSchick.Items.Add(Me.mnuZoom175)
        Me.mnuSchick.Items.Add(Me.mnuZoom200)
        Me.mnuSchick.Items.Add(Me.mnuZoom250)
        Me.mnuSchick.Items.Add(Me.mnuZoom300)
        Me.mnuSchick.Items.Add(Me.mnuZoom400)
        Me.mnuSchick.Items.Add(Me.mnuZoom500)
        Me.mnuSchick.Items.Add(Me.mnuZoom50)
        Me.EndreM.MenuItems.Add(Me.mnuHelfoEDI)
        Me.EndreM.MenuItems.Add(Me.mnuHelfoXML)
        Me.EndreM.MenuItems.Add(Me.mDocsystemEdit)
        Me.EndreM.MenuItems.Add(Me.mnuHelfoKrediter)
        Me.mnuStudent.MenuItems.Add(Me.mnuStudentOK)
        Me.mnuStudent.MenuItems.Add(Me.mnuReject)
        Me.mnuStudent.MenuItems.Add(Me.mnuAccept)
        Me.mnuStudent.MenuItems.Add(Me.mnuAcceptAndActivate)
        Me.mnuStudent.MenuItems.Add(Me.mnuAcceptActivateSign)
        Me.mnuStudent.MenuItems.Add(Me.mnuStudentRemove)
        Me.DV.Columns.Add(Me.Column1)
        Me.DV.Columns.Add(Me.Column2)
        Me.DV.Columns.Add(Me.Column3)
        Me.DV.Columns.Add(Me.Column4)
        Me.DV.Columns.Add(Me.Column5)
        Me.DV.Columns.Add(Me.Column6)
        Me.DV.Columns.Add(Me.Column7)
        Me.DV.Columns.Add(Me.Column8)
        Me.DV.Columns.Add(Me.Column9)
        Me.DV.Columns.Add(Me.Column10)
        Me.DV.Columns.Add(Me.Column11)
        Me.DV.Columns.Add(Me.Column12)
        Me.DV.Columns.Add(Me.Column13)
        Me.DV.Columns.Add(Me.Column14)
        Me.DV.Columns.Add(Me.Column15)
        Me.DV.Columns.Add(Me.Column16)
        Me.DV.Columns.Add(Me.Column17)
        Me.DV.Columns.Add(Me.Column18)
        Me.DV.Columns.Add(Me.Column19)
        Me.DV.Columns.Add(Me.Column20)
        Me.DV.Columns.Add(Me.Column21)
        Me.DV.Columns.Add(Me.Column22)
        Me.DV.Columns.Add(Me.Column23)
        Me.DV.Columns.Add(Me.Column24)
        Me.DV.Columns.Add(Me.Column25)
        Me.DV.Columns.Add(Me.Column26)
        Me.DV.Columns.Add(Me.Column27)
        Me.DV.Columns.Add(Me.Column28)
        Me.DV.Columns.Add(Me.Column29)
        Me.DV.Columns.Add(Me.Column30)
        Me.DV.Columns.Add(Me.Column31)
        Me.mnuJournalHidden.MenuItems.Add(Me.mLockLine)
        Me.mnuJournalHidden.MenuItems.Add(Me.mUnLockLine)
        Me.mnuJournalHidden.MenuItems.Add(Me.mLineDelete)
        Me.mnuJournalHidden.MenuItems.Add(Me.mLineDeletePerm)
        Me.mnuEreceptHandler.MenuItems.Add(Me.mnuHelfoApprec)
        Me.mnuStatusColor.MenuItems.Add(Me.StatusColorRed)
        Me.mnuStatusColor.MenuItems.Add(Me.StatusColorGreen)
        Me.mnuStatusColor.MenuItems.Add(Me.StatusColorBlue)
        Me.mnuStatusColor.MenuItems.Add(Me.StatusColorNone)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuRecOrthoTreatContInRet)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuReports)
        Me.mnuReports.MenuItems.Add(Me.mnuAdverseReport)
        Me.mnuReports.MenuItems.Add(Me.mnuImplant)
        Me.mUtførtUtskr.MenuItems.Add(Me.mMal)
        Me.mUtførtUtskr.MenuItems.Add(Me.mDocSystem)
        Me.mnuReport.MenuItems.Add(Me.mnuGetReport)
        Me.mnuReport.MenuItems.Add(Me.mnuRemoveReport)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuShowTreatmentRequest)
        Me.mUtførtUtskr.MenuItems.Add(Me.mnuTreatmentRequest)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuRecall)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuJournalPrintAnonymous)
        Me.mnuEQulan.MenuItems.Add(Me.mnuEQulanOpen)
        Me.mnuEQulan.MenuItems.Add(Me.mnuEqulanPatient)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuDeviation)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuNewDeviation)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuJournalRowSendRemittanceResponce)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuChgToSpecRefPrice)
        Me.mnuHelfoPopUp.Items.Add(Me.mnuHelfoSoknad)
        Me.mnuHelfoPopUp.Items.Add(Me.mnuHelfoSoknadTillegg)
        Me.mnuHelfoPopUp.Items.Add(Me.mnuHelfoDeloppgjor)
        Me.mnuHelfoPopUp.Items.Add(Me.mnuHelfoOppgjor)
        Me.mnuHelfoPopUp.Items.Add(Me.mnuHelfoDelregning)
        Me.mnuHelfoPopUp.Items.Add(Me.mnuHelfoRegning)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuExaminationFormSv3)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuExaminationFormSv3Shm)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuGetSv3FormFi)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuEditSv3FormFi)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuPrintSv3FormFi)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuChangeTechnicianAmount)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuExportToFileMunter)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuEndSubscription)
        Me.mPlanlagtUtskr.MenuItems.Add(Me.mnuSjukraApplication)
        Me.mnuSjukraApplication.Visible = False ' cmdStart_Action shows it for OpusLang 4
        Me.mnuSjukraApplication.MenuItems.AddRange(New MenuItem() {Me.mnuSjukraApplication1, Me.mnuSjukraApplication2, Me.mnuSjukraApplication3, Me.mnuSjukraApplication4, Me.mnuSjukraApplication5})
        Me.mnuStatusColor.MenuItems.Add(Me.mnuSignatureCreate)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuSignatureHistory)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuChangeBuyersReference)
        Me.mnuStatusColor.MenuItems.Add(Me.mnuChangeEHFReference)
        Me.PanelStatus.Controls.Add(Me.lblBehForm)
        Me.PanelStatus.Controls.Add(Me.txtSykdomslistepunkt)
        Me.PanelStatus.Controls.Add(Me.lblSykdomslistepunkt)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_13)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_12)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_11)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_10)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_9)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_6)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_5)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_4)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_3)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_2)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_1)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVisStatus)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVisFilters)
        Me.pnlFilterFromToDate.Controls.Add(Me.Label14)
        Me.pnlFilterFromToDate.Controls.Add(Me.Label15)
        Me.pnlFilterFromToDate.Controls.Add(Me.DateTimePicker1)
        Me.pnlFilterFromToDate.Controls.Add(Me.DateTimePicker2)
        Me.PanelStatus.Controls.Add(Me.pnlFilterFromToDate)
        Me.PanelStatus.Controls.Add(Me.Status1)
        Me.PanelStatus.Controls.Add(Me.pic2)
        Me.pic2.Controls.Add(Me.kjTraume)
        Me.pic2.Controls.Add(Me.kjAgenesier)
        Me.pic2.Controls.Add(Me.cboRefusjon)
        Me.pic2.Controls.Add(Me.kjDato)
        Me.pic2.Controls.Add(Me.kjResorpsjon)
        Me.pic2.Controls.Add(Me.kjEskenr)
        Me.pic2.Controls.Add(Me.kjHenvist)
        Me.pic2.Controls.Add(Me.kjTotBel)
        Me.pic2.Controls.Add(Me.kjRefBel)
        Me.pic2.Controls.Add(Me.kjDato2)
        Me.pic2.Controls.Add(Me.kjFerdigDato)
        Me.pic2.Controls.Add(Me.kjBetBel)
        Me.pic2.Controls.Add(Me.kjOppgjBel)
        Me.pic2.Controls.Add(Me.kjTann3)
        Me.pic2.Controls.Add(Me.kjBilde)
        Me.pic2.Controls.Add(Me.Label16)
        Me.pic2.Controls.Add(Me.Label17)
        Me.pic2.Controls.Add(Me.Label18)
        Me.pic2.Controls.Add(Me.Label19)
        Me.pic2.Controls.Add(Me.Label20)
        Me.pic2.Controls.Add(Me.Label21)
        Me.pic2.Controls.Add(Me.Label22)
        Me.pic2.Controls.Add(Me.kjTann2)
        Me.pic2.Controls.Add(Me.Label23)
        Me.pic2.Controls.Add(Me.Label24)
        Me.pic2.Controls.Add(Me.Label25)
        Me.pic2.Controls.Add(Me.Label26)
        Me.pic2.Controls.Add(Me.Label27)
        Me.pic2.Controls.Add(Me.Label28)
        Me.pic2.Controls.Add(Me.Label29)
        Me.pic2.Controls.Add(Me.kjTann1)
        Me.pic2.Controls.Add(Me.kjTann0)
        Me.pic2.Controls.Add(Me.cboDato2)
        Me.pic2.Controls.Add(Me.cboDato1)
        Me.pic2.Controls.Add(Me.PicDiagOrto)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt5)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt4)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt3)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt2)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt1)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt0)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt6)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt14)
        Me.PicDiagOrto.Controls.Add(Me.cmdKjOrt20)
        Me.pic2.Controls.Add(Me.PicUtfOrto)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt19)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt18)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt17)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt16)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt15)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt13)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt12)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt11)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt21)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt10)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt9)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt8)
        Me.PicUtfOrto.Controls.Add(Me.cmdKjOrt7)
        Me.PanelStatus.Controls.Add(Me.PanelDiag)
        Me.PanelDiag.Controls.Add(Me.cmdDiag16)
        Me.PanelDiag.Controls.Add(Me.cmdDiag8)
        Me.PanelDiag.Controls.Add(Me.cmdDiag13)
        Me.PanelDiag.Controls.Add(Me.cmdDiag15)
        Me.PanelDiag.Controls.Add(Me.cmdDiag14)
        Me.PanelDiag.Controls.Add(Me.cmdDiag3)
        Me.PanelDiag.Controls.Add(Me.cmdDiag2)
        Me.PanelDiag.Controls.Add(Me.cmdDiag4)
        Me.PanelDiag.Controls.Add(Me.cmdDiag5)
        Me.PanelDiag.Controls.Add(Me.cmdDiag9)
        Me.PanelDiag.Controls.Add(Me.cmdDiag10)
        Me.PanelDiag.Controls.Add(Me.cmdDiag11)
        Me.PanelDiag.Controls.Add(Me.cmdDiag12)
        Me.PanelDiag.Controls.Add(Me.cmdDiag6)
        Me.PanelDiag.Controls.Add(Me.cmdDiag7)
        Me.PanelDiag.Controls.Add(Me.cmdDiag1)
        Me.PanelStatus.Controls.Add(Me.PanelUtf)
        Me.PanelUtf.Controls.Add(Me.cmdUtf31)
        Me.PanelUtf.Controls.Add(Me.cmdUtf21)
        Me.PanelUtf.Controls.Add(Me.cmdUtf26)
        Me.PanelUtf.Controls.Add(Me.cmdUtf30)
        Me.PanelUtf.Controls.Add(Me.cmdUtf32)
        Me.PanelUtf.Controls.Add(Me.cmdUtf16)
        Me.PanelUtf.Controls.Add(Me.cmdUtf27)
        Me.PanelUtf.Controls.Add(Me.cmdUtf28)
        Me.PanelUtf.Controls.Add(Me.cmdUtf29)
        Me.PanelUtf.Controls.Add(Me.cmdUtf17)
        Me.PanelUtf.Controls.Add(Me.cmdUtf8)
        Me.PanelUtf.Controls.Add(Me.cmdUtf13)
        Me.PanelUtf.Controls.Add(Me.cmdUtf15)
        Me.PanelUtf.Controls.Add(Me.cmdUtf14)
        Me.PanelUtf.Controls.Add(Me.cmdUtf3)
        Me.PanelUtf.Controls.Add(Me.cmdUtf2)
        Me.PanelUtf.Controls.Add(Me.cmdUtf4)
        Me.PanelUtf.Controls.Add(Me.cmdUtf5)
        Me.PanelUtf.Controls.Add(Me.cmdUtf9)
        Me.PanelUtf.Controls.Add(Me.cmdUtf10)
        Me.PanelUtf.Controls.Add(Me.cmdUtf11)
        Me.PanelUtf.Controls.Add(Me.cmdUtf12)
        Me.PanelUtf.Controls.Add(Me.cmdUtf6)
        Me.PanelUtf.Controls.Add(Me.cmdUtf7)
        Me.PanelUtf.Controls.Add(Me.cmdUtf1)
        Me.PanelUtf.Controls.Add(Me.cmdUtf18)
        Me.PanelUtf.Controls.Add(Me.cmdUtf20)
        Me.PanelUtf.Controls.Add(Me.cmdUtf23)
        Me.PanelUtf.Controls.Add(Me.cmdUtf24)
        Me.PanelUtf.Controls.Add(Me.cmdUtf19)
        Me.PanelUtf.Controls.Add(Me.cmdUtf22)
        Me.PanelUtf.Controls.Add(Me.cmdUtf25)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelStatus.Controls.Add(Me.PicDxStart)
        Me.PicDxStart.Controls.Add(Me._cmdStart_0)
        Me.PicDxStart.Controls.Add(Me._cmdStart_70)
        Me.PicDxStart.Controls.Add(Me._cmdStart_71)
        Me.PicDxStart.Controls.Add(Me._cmdStart_72)
        Me.PicDxStart.Controls.Add(Me._cmdStart_73)
        Me.PicDxStart.Controls.Add(Me._cmdStart_74)
        Me.PicDxStart.Controls.Add(Me._cmdStart_75)
        Me.PicDxStart.Controls.Add(Me._cmdStart_2)
        Me.PicDxStart.Controls.Add(Me._cmdStart_1)
        Me.PicDxStart.Controls.Add(Me._cmdStart_8)
        Me.PicDxStart.Controls.Add(Me._cmdStart_6)
        Me.PicDxStart.Controls.Add(Me._cmdStart_10)
        Me.PicDxStart.Controls.Add(Me._cmdStart_11)
        Me.PicDxStart.Controls.Add(Me._cmdStart_9)
        Me.PicDxStart.Controls.Add(Me._cmdStart_3)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicDxStart.Controls.Add(Me.cmdFinn)
        Me.PanelStatus.Controls.Add(Me.CheckBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DV)
        Me.DV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanelOrto)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanelStatus)
        Me.SplitContainer2.Panel2.Controls.Add(Me.PanelImaging)
        Me.PanelImaging.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImaging.Controls.Add(Me.grpDimaxis)
        Me.PanelImaging.Controls.Add(Me.tcImages)
        Me.tcImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcImages.Controls.Add(Me.tabDate)
        Me.tabDate.Controls.Add(Me.tvImgByDate)
        Me.tvImgByDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcImages.Controls.Add(Me.tabType)
        Me.tabType.Controls.Add(Me.tvImgByType)
        Me.tvImgByType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcImages.Controls.Add(Me.tabTeeth)
        Me.tabTeeth.Controls.Add(Me.tvImgByTooth)
        Me.tvImgByTooth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImaging.Controls.Add(Me.BitmapViewer0)
        Me.PanelImaging.Controls.Add(Me.BitmapViewer1)
        Me.PanelImaging.Controls.Add(Me.BitmapViewer2)
        Me.PanelImaging.Controls.Add(Me.btnSplitterHor)
        Me.PanelImaging.Controls.Add(Me.btnSplitterVer)
        Me.PanelImaging.Controls.Add(Me.btnViewer)
        Me.PanelImaging.Controls.Add(Me.btnClear)
        Me.PanelImaging.Controls.Add(Me.btnSplitterNone)
        Me.pic2.Controls.Add(Me.cmdKjEndreBilde)
        Me.PanelStatus.Controls.Add(Me.lblKarensToolTip)
        Me.PanelStatus.Controls.Add(Me.lblFraTill)
        Me.PanelStatus.Controls.Add(Me.lblKarensVal)
        Me.PanelStatus.Controls.Add(Me.lblKarens)
        Me.PanelStatus.Controls.Add(Me.lblFKArvodeSum)
        Me.PanelStatus.Controls.Add(Me.lblFKArvode)
        Me.PanelStatus.Controls.Add(Me.lblTVR2008)
        Me.PanelStatus.Controls.Add(Me.lblTVR2008Sum)
        Me.PanelStatus.Controls.Add(Me.lblPatAvgSum)
        Me.PanelStatus.Controls.Add(Me.lblPatAvg)
        Me.PanelStatus.Controls.Add(Me.lFBehSum)
        Me.PanelStatus.Controls.Add(Me.lFSum)
        Me.PanelStatus.Controls.Add(Me.lBehSum)
        Me.PanelStatus.Controls.Add(Me.lSum)
        Me.PanelStatus.Controls.Add(Me._pic_2)
        Me.PanelStatus.Controls.Add(Me.picD)
        Me.PanelStatus.Controls.Add(Me.picU)
        Me.PanelStatus.Controls.Add(Me.Label13)
        Me.PanelStatus.Controls.Add(Me.Label12)
        Me.PanelStatus.Controls.Add(Me.Label11)
        Me.PanelStatus.Controls.Add(Me.Label10)
        Me.PanelStatus.Controls.Add(Me.Label9)
        Me.PanelStatus.Controls.Add(Me.Label8)
        Me.pic2.Controls.Add(Me._KjTann_3)
        Me.pic2.Controls.Add(Me._KjTann_2)
        Me.pic2.Controls.Add(Me._KjTann_0)
        Me.PanelStatus.Controls.Add(Me.Label1)
        Me.PanelStatus.Controls.Add(Me.Label2)
        Me.PanelStatus.Controls.Add(Me.Label3)
        Me.PanelStatus.Controls.Add(Me.Label4)
        Me.PanelStatus.Controls.Add(Me.Label5)
        Me.pic2.Controls.Add(Me._KjTann_1)
        Me.PanelStatus.Controls.Add(Me.Label6)
        Me.PanelStatus.Controls.Add(Me.Label7)
        Me.PanelStatus.Controls.Add(Me.OLE1)
        Me.PanelStatus.Controls.Add(Me.cmdPerio)
        Me.PanelStatus.Controls.Add(Me.cmdTVR2008List)
        Me.PanelStatus.Controls.Add(Me.USButton1)
        Me.PanelStatus.Controls.Add(Me.NORRADORButton1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.JournalStatus1)
        Me.JournalStatus1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic2.Controls.Add(Me.kjKasusTekst)
        Me.pic2.Controls.Add(Me.chkEgenKlinikk)
        Me.PanelStatus.Controls.Add(Me.Button1)
        Me.PanelStatus.Controls.Add(Me.Button2)
        Me.PanelStatus.Controls.Add(Me.PanelFilter1)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_7)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_6)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_5)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_4)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_3)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_2)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis1_1)
        Me.PanelStatus.Controls.Add(Me.PanelTerapi)
        Me.PanelStatus.Controls.Add(Me.cmdTerapi1)
        Me.PanelStatus.Controls.Add(Me.PanelFunn)
        Me.PanelStatus.Controls.Add(Me.cmdFunn1)
        Me.PanelStatus.Controls.Add(Me.PanelFilter2)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_16)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_15)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_8)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_7)
        Me.pnlFilterFromToDate.Controls.Add(Me.chkVis2_14)
        Me.PanelStatus.Controls.Add(Me.cmdSearch)
        Me.PanelStatus.Controls.Add(Me.cmdLANVIVIO)
        Me.PanelStatus.Controls.Add(Me.cmdQulan)
        Me.PanelStatus.Controls.Add(Me.cboBehForm)
        Me.PanelStatus.Controls.Add(Me.lblLoading)
        Me.PanelStatus.Controls.Add(Me.lblInactive)
        Me.PanelStatus.Controls.Add(Me.cmdEreceptNorwayStartPatient)
        Me.pic2.Controls.Add(Me.kjHPRNr)
        Me.PanelStatus.Controls.Add(Me.Label30)
        Me.PanelStatus.Controls.Add(Me.cmdSFM)
        Me.PanelStatus.Controls.Add(Me.lblKjHenvisningsDato)
        Me.PanelStatus.Controls.Add(Me.txtKjHenvisningsDato)
        CType(Me.Status1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Name = "Journal"
        Me.Text = "Journal"
        Me.ResumeLayout(False)
    End Sub

End Class
