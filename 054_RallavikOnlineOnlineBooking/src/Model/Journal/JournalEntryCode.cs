/*
 * Journal entry codes kept as plain short constants, not an enum, so callers compare raw numbers.
 * Several values appear under two names, such as Invoice and oKodeFaktura at 22000. Such pairs
 * compare equal and cannot both be case labels in one switch. Because they are const, the values
 * are compiled into every assembly that uses them, so changing a number means rebuilding those
 * assemblies. short tops out at 32767, and the largest code here, 32104, leaves little headroom
 * above.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
   public static class JournalEntryCode
   {
        public const short Depreciation = 2400;
        public const short Financial = 2500;
        public const short EKelaFee = 2501;
        /// <summary>
        /// Same value, 2700, as oKodeAdminFee further down.
        /// </summary>
        public const short AdminFee = 2700;
        /// <summary>
        /// Same value, 22000, as oKodeFaktura, so a lookup by number cannot tell which name was
        /// meant.
        /// </summary>
        public const short Invoice = 22000;
        /// <summary>
        /// Shares 22701 with oKodeDeviation.
        /// </summary>
        public const short Deviation = 22701;
        /// <summary>
        /// Shares 28000 with oKodeEx, and the next line shares 29860 with oKodeExSuperfluous.
        /// </summary>
        public const short Extraction = 28000;
        public const short ExtractionSuperfluous = 29860;
        /// <summary>
        /// TVRFinalInvoice and TVRPaymentRequest equal oKodeTVRSluttRakning (32000) and
        /// oKodeTVRDelRakning (32001). The value 32002, between them and TransferPaymentSource,
        /// belongs only to oKodeTVRSamlingsRakning.
        /// </summary>
        public const short TVRFinalInvoice = 32000;
        public const short TVRPaymentRequest = 32001;
        /// <summary>
        /// 32003 and 32004 have no prefixed twin, and 32005 continues the run as oKodeATBContract.
        /// </summary>
        public const short TransferPaymentSource = 32003;
        public const short TransferPaymentReceiver = 32004;
        /// <summary>
        /// Shares 22260 with oKodeRecordPrintout.
        /// </summary>
        public const short RecordPrintout = 22260;
        public const short VatLow = 7500;
        public const short VatHigh = 7501;
        /// <summary>
        /// Payment codes step by 100 from 2000 to 2300. The next step, 2400, is already
        /// Depreciation, so a further payment code on that pattern would collide with it.
        /// </summary>
        public const short PaymentCash = 2000;
        public const short PaymentCard = 2100;
        public const short PaymentBankTransfer = 2200;
        public const short PaymentPostTranfer = 2300;
        public const short ReminderFee = 3200;
        public const short oKodeATBContract = 32005;
        public const short oKodeCorrection = 32010;
        /// <summary>
        /// Base codes with Endo and Perio variants at +1 and +2: 30000 to 30002 here and 30100 to
        /// 30102 for oKodeTerapi.
        /// </summary>
        public const short oKodeFunn = 30000;
        public const short oKodeFunnEndo = 30001;
        public const short oKodeFunnPerio = 30002;
        public const short oKodeTerapi = 30100;
        public const short oKodeTerapiEndo = 30101;
        public const short oKodeTerapiPerio = 30102;
        public const short oKodeFaktura = 22000;
        /// <summary>
        /// 22100, 22150 and 22151 here join 22160 and 22161 further down, and the file order does
        /// not follow numeric order.
        /// </summary>
        public const short oKodeSendtHenvisning = 22100;
        public const short oKodeMottattHenvisning = 22150;
        public const short oKodeRemittanceSavedNotSent = 22160;
        public const short oKodeChangedReferencingDentist = 22151;
        /// <summary>
        /// Five consecutive codes, 32100 to 32104, with oKodeSendtTeknSeddel as the base.
        /// </summary>
        public const short oKodeSendtTeknSeddel = 32100;
        public const short oKodeTeknSeddelArbeid = 32101;
        public const short oKodeTeknSeddelFarge = 32102;
        public const short oKodeTeknSeddelVedlegg = 32103;
        public const short oKodeTeknSeddelKommentar = 32104;
        public const short oKodeJournalRowComment = 21003;
        /// <summary>
        /// Listed in descending order from 22806 to 22800. 22810 and 22850 follow, and 22807 to
        /// 22809 are not assigned here.
        /// </summary>
        public const short oKodeSurgeryEpicrisis = 22806;
        public const short oKodeSendtTraumeEpikrise = 22805;
        public const short oKodeNSBSkjema = 22804;
        public const short oKodeGenerellEpikrise = 22803;
        public const short oKodeSendtGenerellEpikrise = 22802;
        public const short oKodeSendtEndoEpikrise = 22801;
        public const short oKodeSendtPerioEpikrise = 22800;
        public const short oKodeRemittanceResponseSavedNotSend = 22810;
        public const short oKodeMottattEpikrise = 22850;
        public const short oKodeResept = 22200;
        /// <summary>
        /// Base 22250 with sub-codes 22251 to 22253 and a separate 22255, while 22254 is not
        /// assigned here.
        /// </summary>
        public const short oKodeExaminationForm = 22250;
        public const short oKodeExaminationForm_Status = 22251;
        public const short oKodeExaminationForm_Diagnose = 22252;
        public const short oKodeExaminationForm_OwnTreatment = 22253;
        public const short oKodeExaminationFormSv3 = 22255;
        public const short oKodeRecordPrintout = 22260;
        /// <summary>
        /// 22300 starts a run whose other members are scattered: 22301 and 22305 near the end,
        /// 22303 and 22304 just below, and 22302 not assigned here.
        /// </summary>
        public const short oKodeKostoverslag = 22300;
        public const short oKodeExecuteOrder = 22350;
        public const short oKodeSFUIncrease = 2450;
        public const short oKodeRefTrygd = 22400;
        public const short oKodeReports = 22450;
        public const short oKodeAkontoFaktura = 22500;
        public const short oKodeFunnskjema = 22700;
        public const short oKodeTreatmentRequestReceived = 22161;
        public const short oKodeLakarIntyg = 22303;
        public const short oKodeTilleggsSoknad = 22304;
        public const short oKodeSicklistedForm = 22910;
        public const short oKodeAbonnement = 22900;
        public const short oKodeDialogSent = 22950;
        public const short oKodeDialogRecieved = 22951;
        public const short oKodeDialogSaved = 22952;
        public const short oKodeBrev = 22601;
        public const short oKodeEqulan = 22650;
        public const short oKodeAvrunding = 2600;
        public const short oKodeAdminFee = 2700;
        public const short oKodeHonRed = 3000;
        public const short oKodeProv = 3300;
        public const short oKodeLastSubscription = 4350;

        /// <summary>
        /// 21000 to 21002 here, together with oKodeJournalRowComment at 21003, form one consecutive
        /// run.
        /// </summary>
        public const short oKodeTekst = 21000;
        public const short oKodeAlertTekst = 21001;
        public const short oKodeAlertLockTekst = 21002;
        /// <summary>
        /// Members ending in D sit in 12000 to 12700, apart from their unsuffixed partners in 24000
        /// to 29400. For example, oKodeTraumeD is 12100 while oKodeTraume is 24400.
        /// </summary>
        public const short oKodeTraumeD = 12100;
        public const short oKodeTraumeDSkjema = 12101;
        public const short oKodeTraume = 24400;
        public const short oKodeTraumeSkjema = 24401;
        public const short oKodeKjOrtD = 12200;
        public const short oKodeTMDD = 12150;
        public const short oKodeOvertallig = 10700;
        public const short oKodePsd = 12700;
        public const short oKodePspPsu = 29500;
        /// <summary>
        /// oKodeKjOrt codes fill the range 29200 to 29399.
        /// </summary>
        public const short oKodeKjOrt = 29200;
        public const short oKodeTMD = 29100;
        public const short oKodeKjOrtEndreRef = 29201;
        public const short oKodeKjOrtKasus = 29210;
        public const short oKodeKjOrtKasusT = 29211;
        public const short oKodeKjOrtKlinisk = 29220;
        public const short oKodeKjOrtKlinisk1 = 29221;
        public const short oKodeKjOrtModell = 29230;
        public const short oKodeKjOrtRontgen = 29240;
        public const short oKodeKjOrtProfil = 29250;
        public const short oKodeKjOrtFunksjon = 29260;
        public const short oKodeKjOrtDiverse = 29270;
        public const short oKodeKjOrtFase1 = 29300;
        public const short oKodeKjOrtFase2 = 29310;
        public const short oKodeKjOrtFase3 = 29320;
        public const short oKodeKjOrtFase4 = 29330;
        public const short oKodeKjOrtFase5 = 29340;
        public const short oKodeKjOrtDivTekst = 29350;
        public const short oKodeKjOrtStatus = 29360;
        public const short oKodeKjOrtBehAvtale = 29370;
        /// <summary>
        /// Sits inside the oKodeKjOrt run at 29371 but is named oKodeKje, so a search by the
        /// oKodeKjOrt prefix misses it.
        /// </summary>
        public const short oKodeKjeMotattBehAvtaleIRetur = 29371;
        public const short oKodeKjOrtEval = 29380;
        public const short oKodeKjOrtSalg = 29387;
        public const short oKodeKjOrtBehandlingsListe = 29388;
        public const short oKodeKjOrtRontgenListe = 29389;
        public const short oKodeKjOrtTilbakeMeld = 29390;
        public const short oKodeKjOrtDiagnose = 29391;
        public const short oKodeKjOrtHenvisning = 29392;
        public const short oKodeKjOrtBue = 29393;
        public const short oKodeKjOrtBond = 29394;
        public const short oKodeKjOrtBracket = 29395;
        public const short oKodeKjOrtDivMat = 29396;
        public const short oKodeKjOrtTekniker = 29397;
        public const short oKodeKjOrtMatrListe = 29398;
        public const short oKodeKjOrtExBrev = 29399;
        public const short oKodeTekniker = 27500;
        public const short oKodeProfylakse = 25000;
        public const short oKodeSalg = 25200;
        public const short oKodeRøntgen = 25500;
        public const short oKodePerio = 27000;
        public const short oKodePerioD = 12300;
        public const short oKodeKirurgi = 28100;
        public const short oKodeImplantat = 28200;
        public const short oKodeKirurgiD = 12600;
        public const short oKodeDiverseD = 12000;
        public const short oKodeDiverse = 24100;
        public const short oKodeOralm = 29000;
        public const short oKodeOralmD = 12500;
        public const short oKodeEndoD = 12400;
        public const short oKodeEndo = 29400;
        public const short oKodeEndoP = 29401;
        public const short oKodeUs = 24000;
        public const short oKodeUsNoStat = 24001;
        public const short oKodeAnestesi = 24200;
        public const short oKodeHygiene = 24300;
        public const short oKodeDailyNotice = 24600;
        public const short oKodeGull = 26000;
        public const short oKodePelare = 28300;
        public const short oKodeHemisekt = 28150;
        public const short oKodePorselen = 26100;
        public const short oKodeProtese = 26200;
        public const short oKodeKrone = 26300;
        public const short oKodeBropillar = 26400;
        public const short oKodeBroledd = 26500;
        public const short okodeMidlKrone = 26600;
        public const short oKodeFissur = 25100;
        public const short oKodeFasade = 24500;
        public const short oKodeAmalgam = 29600;
        public const short oKodeKompositt = 29700;
        public const short oKodeGlass = 29800;
        public const short oKodeMidlFylling = 29850;
        /// <summary>
        /// Members ending in T span 20000 to 21500. The text codes 21000 to 21003 fall inside that
        /// span, between oKodeImplantatT 20950 and oKodeFissurT 21100.
        /// </summary>
        public const short oKodeAmalgamT = 20000;
        public const short oKodeTannfargetT = 20100;
        public const short oKodeFasadeT = 20200;
        public const short oKodeFissurT = 21100;
        public const short oKodeMidlFyllingT = 21200;
        public const short oKodeMidlKroneT = 21300;
        public const short oKodeMidlEndoT = 21400;
        public const short oKodePorselenT = 20300;
        public const short oKodeGullT = 20400;
        public const short oKodePelareT = 20450;
        public const short oKodeHemisektT = 20460;
        public const short oKodeKroneT = 20500;
        public const short oKodeBropilarT = 20600;
        public const short oKodeBroleddT = 20700;
        public const short oKodeProteseT = 20800;
        public const short oKodeEndoT = 20900;
        public const short oKodeImplantatT = 20950;
        public const short oKodeTraumeT = 21500;
        /// <summary>
        /// oKodeEx and oKodeExSuperfluous repeat Extraction (28000) and ExtractionSuperfluous
        /// (29860).
        /// </summary>
        public const short oKodeEx = 28000;
        public const short oKodeExSuperfluous = 29860;
        /// <summary>
        /// Codes here sit in 10000 to 10700 and 11000 to 11006, with 12401 to 12403 added below
        /// under oKodeEndoD's 12400.
        /// </summary>
        public const short oKodeMelketann = 10200;
        public const short oKodePermanenttann = 10100;
        public const short oKodeKaries = 10000;
        public const short oKodeObs = 11000;
        public const short oKodeRetinert = 10400;
        public const short oKodeAgenesi = 10500;
        public const short oKodeRotrest = 10600;
        public const short oKodeOverheng = 11001;
        public const short oKodeFraktur = 11002;
        public const short oKodeHypomineralisasjon = 11003;
        public const short oKodeErosjon = 11004;
        public const short oKodeAttrisjon = 11005;
        public const short oKodeAbrasjon = 11006;
        public const short oKodePulpitt = 12401;
        public const short oKodeNekrose = 12402;
        public const short oKodeApikal = 12403;
        public const short oKodeManglende = 10300;
        /// <summary>
        /// Codes from 4000 to 6201 come in small groups where 5000/5001, 6100/6101 and 6200/6201
        /// each pair a base with +1.
        /// </summary>
        public const short oKodeFerdig = 4000;
        public const short oKodeSluttFlytt = 6100;
        public const short oKodeIkkeKap = 6101;
        public const short oKodeDød = 6200;
        public const short oKodeIkkePlan = 6201;
        public const short oKodeUteblittIPeriode = 4900;
        public const short oKodeJatakk = 5000;
        public const short oKodeNeitakk = 5001;
        /// <summary>
        /// 3400 follows oKodeHonRed 3000, ReminderFee 3200 and oKodeProv 3300 in the 3000s.
        /// </summary>
        public const short oKodeRabatt = 3400;
        /// <summary>
        /// oKodeDeviation, oKodeTVRSluttRakning and oKodeTVRDelRakning repeat Deviation,
        /// TVRFinalInvoice and TVRPaymentRequest.
        /// </summary>
        public const short oKodeDeviation = 22701;
        public const short oKodeTVRSluttRakning = 32000;
        public const short oKodeTVRDelRakning = 32001;
        public const short oKodeTVRSamlingsRakning = 32002;
        /// <summary>
        /// Codes 1100 to 1500 step by 100, except oKodeInngKarens at 1400, which has variants at
        /// 1401 and 1402.
        /// </summary>
        public const short oKodeInngHKArvode = 1100;
        public const short oKodeDelrakningInnsand = 1200;
        public const short oKodeStartBehOmgang = 1300;
        public const short oKodeInngKarens = 1400;
        public const short oKodeInngKarens65 = 1401;
        public const short oKodeInngKarens2008 = 1402;
        public const short oKodeDelrakningInnsandTVR99 = 1500;
        /// <summary>
        /// 22301 and 22305 belong to the 22300 run that begins with oKodeKostoverslag.
        /// </summary>
        public const short oKodeForhandsprovning = 22301;
        public const short oKodeForhandsprovningGodkand = 22305;
    }
}
