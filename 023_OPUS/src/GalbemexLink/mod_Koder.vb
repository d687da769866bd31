' Defines numeric codes as named compile-time constants, grouped by comment headings and by
' numeric range, so other code can compare and store codes by name instead of by literal number.
' The module holds no state and no methods, so there is no call order to keep. Nearly every value
' is Short. The points to watch when adding or comparing codes are the two Integer constants and
' the one value that two names share, both noted below.
Imports OPUS
Namespace GalbemexLink
''' <summary>
''' Declared without an access modifier inside the namespace, the module is Friend. Its constants
''' are therefore visible only within this assembly, and as module members they can be used without
''' the module name.
''' </summary>
Module mod_Koder
    ''' <summary>
    ''' Negative and far from every other value here, so it cannot coincide with any code in the
    ''' positive ranges below.
    ''' </summary>
    Public Const oKodeInaktivTann As Short = -9999
    ''' <summary>
    ''' These codes sit near the top of the Short range, whose maximum is 32767. A new Short
    ''' constant above that limit will not compile.
    ''' </summary>
    Public Const oKodeAnnenBetalerAvs As Short = 32003
    Public Const oKodeAnnenBetalerMot As Short = 32004
    Public Const oKodeATBContract As Short = 32005
    Public Const oKodeCorrection As Short = 32010
    ''' <summary>
    ''' Sub-codes follow their base by +1 and +2 (30000, 30001, 30002, and likewise 30100 to 30102).
    ''' The same pattern recurs in several groups below.
    ''' </summary>
    Public Const oKodeFunn As Short = 30000
    Public Const oKodeFunnEndo As Short = 30001
    Public Const oKodeFunnPerio As Short = 30002
    Public Const oKodeTerapi As Short = 30100
    Public Const oKodeTerapiEndo As Short = 30101
    Public Const oKodeTerapiPerio As Short = 30102
    Public Const oKodeFaktura As Short = 22000
    Public Const oKodeSendtHenvisning As Short = 22100
    Public Const oKodeMottattHenvisning As Short = 22150
    Public Const oKodeChangedReferencingDentist As Short = 22151
    ''' <summary>
    ''' 32100 to 32104 are consecutive, so the next member of this group would be 32105.
    ''' </summary>
    Public Const oKodeSendtTeknSeddel As Short = 32100
    Public Const oKodeTeknSeddelArbeid As Short = 32101
    Public Const oKodeTeknSeddelFarge As Short = 32102
    Public Const oKodeTeknSeddelVedlegg As Short = 32103
    Public Const oKodeTeknSeddelKommentar As Short = 32104
    ''' <summary>
    ''' This group counts downward from 22805 to 22800, while 22850 stands apart from it.
    ''' </summary>
    Public Const oKodeSendtTraumeEpikrise As Short = 22805
    Public Const oKodeNSBSkjema As Short = 22804
    Public Const oKodeGenerellEpikrise As Short = 22803
    Public Const oKodeSendtGenerellEpikrise As Short = 22802
    Public Const oKodeSendtEndoEpikrise As Short = 22801
    Public Const oKodeSendtPerioEpikrise As Short = 22800
    Public Const oKodeMottattEpikrise As Short = 22850
    Public Const oKodeResept As Short = 22200
    Public Const oKodeExaminationForm As Short = 22250
    Public Const oKodeExaminationForm_Status As Short = 22251
    Public Const oKodeExaminationForm_Diagnose As Short = 22252
    Public Const oKodeExaminationForm_OwnTreatment As Short = 22253
    Public Const oKodeKostoverslag As Short = 22300
    ''' <summary>
    ''' 2450 sits between oKodeTap (2400) and oKodeGebyr (2500), not among the 22xxx codes around
    ''' it.
    ''' </summary>
    Public Const oKodeSFUIncrease As Short = 2450
    Public Const oKodeRefTrygd As Short = 22400
    Public Const oKodeAkontoFaktura As Short = 22500
    Public Const oKodeFunnskjema As Short = 22700
    ''' <summary>
    ''' Typed Integer, unlike its Short neighbours, as is the next constant. In an expression mixed
    ''' with Short codes, the result widens to Integer.
    ''' </summary>
    Public Const oKodeLakarIntyg As Integer = 22303
    Public Const oKodeTilleggsSoknad As Integer = 22304
    Public Const oKodeAbonnement As Short = 22900
    Public Const oKodeBrev As Short = 22601
    'Innbetalinger
    Public Const oKodeInnbetKontant As Short = 2000
    Public Const oKodeInnbetKort As Short = 2100
    ''' <summary>
    ''' Each of these is the exact negative of a code above it (2000 and -2000, 2100 and -2100).
    ''' Math.Abs of either value gives the positive code.
    ''' </summary>
    Public Const oKodeInnbetKontantSlettet As Short = -2000
    Public Const oKodeInnbetKortSlettet As Short = -2100
    Public Const oKodeInnbetBank As Short = 2200
    Public Const oKodeInnbetPost As Short = 2300
    Public Const oKodeTap As Short = 2400
    Public Const oKodeGebyr As Short = 2500
    Public Const oKodeAvrunding As Short = 2600
    Public Const oKodeHonRed As Short = 3000
    'purringer
    Public Const oKodePurreGebyr As Short = 3200
    Public Const oKodeProv As Short = 3300
    ''' <summary>
    ''' 7500 and 7501 follow the same base +1 pattern.
    ''' </summary>
    Public Const oKodeMoms As Short = 7500
    Public Const oKodeMomsHog As Short = 7501
    'teksting
    Public Const oKodeTekst As Short = 21000
    Public Const oKodeAlertTekst As Short = 21001

    'trauma:
    Public Const oKodeTraumeD As Short = 12100
    Public Const oKodeTraumeDSkjema As Short = 12101
    'nye:
    Public Const oKodeTraume As Short = 24400
    Public Const oKodeTraumeSkjema As Short = 24401

    ''' <summary>
    ''' The names ending in D mostly sit in the 12000 to 12600 block (12000, 12100, 12150, 12200,
    ''' 12300, 12400, 12500, 12600). Their counterparts without the D lie in the 24xxx to 29xxx
    ''' blocks, for example 12200 here against oKodeKjOrt at 29200.
    ''' </summary>
    Public Const oKodeKjOrtD As Short = 12200
    'nye:
    Public Const oKodeTMDD As Short = 12150
    Public Const oKodeOvertallig As Short = 10700
    Public Const oKodeKjOrt As Short = 29200
    Public Const oKodeTMD As Short = 29100
    Public Const oKodeKjOrtEndreRef As Short = 29201
    Public Const oKodeKjOrtKasus As Short = 29210
    Public Const oKodeKjOrtKasusT As Short = 29211
    Public Const oKodeKjOrtKlinisk As Short = 29220
    Public Const oKodeKjOrtKlinisk1 As Short = 29221
    Public Const oKodeKjOrtModell As Short = 29230
    Public Const oKodeKjOrtRontgen As Short = 29240
    Public Const oKodeKjOrtProfil As Short = 29250
    Public Const oKodeKjOrtFunksjon As Short = 29260
    Public Const oKodeKjOrtDiverse As Short = 29270
    ''' <summary>
    ''' The five phases step by 10, from 29300 to 29340.
    ''' </summary>
    Public Const oKodeKjOrtFase1 As Short = 29300
    Public Const oKodeKjOrtFase2 As Short = 29310
    Public Const oKodeKjOrtFase3 As Short = 29320
    Public Const oKodeKjOrtFase4 As Short = 29330
    Public Const oKodeKjOrtFase5 As Short = 29340
    Public Const oKodeKjOrtDivTekst As Short = 29350
    Public Const oKodeKjOrtStatus As Short = 29360
    Public Const oKodeKjOrtBehAvtale As Short = 29370
    Public Const oKodeKjOrtEval As Short = 29380
    ''' <summary>
    ''' From 29388 to 29399 every number is used. 29400 is oKodeEndo, so this block has no free
    ''' value above 29399.
    ''' </summary>
    Public Const oKodeKjOrtBehandlingsListe As Short = 29388
    Public Const oKodeKjOrtRontgenListe As Short = 29389
    Public Const oKodeKjOrtTilbakeMeld As Short = 29390
    Public Const oKodeKjOrtDiagnose As Short = 29391
    Public Const oKodeKjOrtHenvisning As Short = 29392
    Public Const oKodeKjOrtBue As Short = 29393
    Public Const oKodeKjOrtBond As Short = 29394
    Public Const oKodeKjOrtBracket As Short = 29395
    Public Const oKodeKjOrtDivMat As Short = 29396
    Public Const oKodeKjOrtTekniker As Short = 29397
    Public Const oKodeKjOrtMatrListe As Short = 29398
    Public Const oKodeKjOrtExBrev As Short = 29399
    'nye:
    Public Const oKodeTekniker As Short = 27500
    Public Const oKodeProfylakse As Short = 25000
    Public Const oKodeSalg As Short = 25200

    ''' <summary>
    ''' oKodeRøntgen and oKodeRøntgenD both equal 25500. An If or Select Case on the value cannot
    ''' tell them apart, and the first matching Case wins. This is the one D name outside the 12xxx
    ''' block.
    ''' </summary>
    Public Const oKodeRøntgen As Short = 25500

    Public Const oKodeRøntgenD As Short = 25500

    Public Const oKodePerio As Short = 27000

    Public Const oKodePerioD As Short = 12300
    Public Const oKodeKirurgi As Short = 28100

    Public Const oKodeImplantat As Short = 28200

    Public Const oKodeKirurgiD As Short = 12600
    Public Const oKodeDiverseD As Short = 12000
    Public Const oKodeDiverse As Short = 24100
    Public Const oKodeOralm As Short = 29000
    Public Const oKodeOralmD As Short = 12500
    Public Const oKodeEndoD As Short = 12400
    Public Const oKodeEndo As Short = 29400
    Public Const oKodeEndoP As Short = 29401
    Public Const oKodeUs As Short = 24000
    Public Const oKodeUsNoStat As Short = 24001
    Public Const oKodeAnestesi As Short = 24200
    Public Const oKodeHygiene As Short = 24300
    Public Const oKodeGull As Short = 26000
    Public Const oKodePorselen As Short = 26100
    Public Const oKodeProtese As Short = 26200
    Public Const oKodeKrone As Short = 26300
    Public Const oKodeBropillar As Short = 26400
    Public Const oKodeBroledd As Short = 26500
    Public Const okodeMidlKrone As Short = 26600
    Public Const oKodeFissur As Short = 25100
    Public Const oKodeFasade As Short = 24500
    Public Const oKodeAmalgam As Short = 29600
    Public Const oKodeKompositt As Short = 29700
    Public Const oKodeGlass As Short = 29800
    Public Const oKodeMidlFylling As Short = 29850
    ''' <summary>
    ''' The names ending in T occupy 20000 to 21500, mostly in steps of 100. 20950 (oKodeImplantatT)
    ''' falls between 20900 and 21100.
    ''' </summary>
    Public Const oKodeAmalgamT As Short = 20000
    Public Const oKodeTannfargetT As Short = 20100
    Public Const oKodeFasadeT As Short = 20200
    Public Const oKodeFissurT As Short = 21100
    Public Const oKodeMidlFyllingT As Short = 21200
    Public Const oKodeMidlKroneT As Short = 21300
    Public Const oKodeMidlEndoT As Short = 21400
    Public Const oKodePorselenT As Short = 20300
    Public Const oKodeGullT As Short = 20400
    Public Const oKodeKroneT As Short = 20500
    Public Const oKodeBropilarT As Short = 20600
    Public Const oKodeBroleddT As Short = 20700
    Public Const oKodeProteseT As Short = 20800
    Public Const oKodeEndoT As Short = 20900
    Public Const oKodeImplantatT As Short = 20950
    Public Const oKodeTraumeT As Short = 21500
    Public Const oKodeEx As Short = 28000
    ''' <summary>
    ''' 29860 sits just above oKodeMidlFylling (29850), not beside oKodeEx (28000).
    ''' </summary>
    Public Const oKodeExSuperfluous As Short = 29860


    'kodeVern
    Public Const oKodeMelketann As Short = 10200
    ''' <summary>
    ''' These use 10000 to 10600 in steps of 100. The 11000 to 11006 values below are consecutive.
    ''' </summary>
    Public Const oKodePermanenttann As Short = 10100
    Public Const oKodeKaries As Short = 10000
    Public Const oKodeObs As Short = 11000
    Public Const oKodeRetinert As Short = 10400
    Public Const oKodeAgenesi As Short = 10500
    Public Const oKodeRotrest As Short = 10600
    Public Const oKodeOverheng As Short = 11001
    Public Const oKodeFraktur As Short = 11002
    Public Const oKodeHypomineralisasjon As Short = 11003
    Public Const oKodeErosjon As Short = 11004
    Public Const oKodeAttrisjon As Short = 11005
    Public Const oKodeAbrasjon As Short = 11006
    ''' <summary>
    ''' 12401 to 12403 directly follow oKodeEndoD (12400), so they share its 124xx block.
    ''' </summary>
    Public Const oKodePulpitt As Short = 12401
    Public Const oKodeNekrose As Short = 12402
    Public Const oKodeApikal As Short = 12403
    Public Const oKodeManglende As Short = 10300

    'Pasient
    Public Const oKodeFerdig As Short = 4000

    ''' <summary>
    ''' 6100/6101 and 6200/6201 follow the base +1 pattern.
    ''' </summary>
    Public Const oKodeSluttFlytt As Short = 6100
    Public Const oKodeIkkeKap As Short = 6101
    Public Const oKodeDød As Short = 6200
    Public Const oKodeIkkePlan As Short = 6201
    Public Const oKodeUteblittIPeriode As Short = 4900
    ''' <summary>
    ''' 5000 and 5001 form a base +1 pair.
    ''' </summary>
    Public Const oKodeJatakk As Short = 5000
    Public Const oKodeNeitakk As Short = 5001

End Module
End Namespace
