' Holds shared module state: journal entry codes, colour values, group codes and global variables
' used elsewhere in the program, plus helpers that build SQL date text, hand out numbers and load
' school districts. HentOgSettNr reads and advances a per-business counter column in
' BusinessActor. When the caller gives no connection, it opens its own and closes it on every
' exit. For invoice numbers it calls GetMaxFaktNoFromOCR so an explicitly set value is not below
' numbers already embedded in stored OCR references. HentSisteOvfID and HentSisteOvfIDSecondFile
' read a transfer number from the settings store for the active business. SettKretser fills four
' parallel global arrays that share one index per district.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Common.DTB
Imports ADODB.CommandTypeEnum
Imports Opus.DataAccess
Imports OPUS.Rome.Service
Imports OPUS.Rome.Services
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Entities
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports Rallavik.ERecept
Imports log4net

Partial Public Module MainOpus

    Public Const CustomerBrilato = "72616DA8-30A2-4313-8F55-11DBE602E50B"

    '#########################################
    '#        KONSTANTDEKLARASJONER          #
    '#########################################

    'Konstanter for koder i pasientjournalen
    Public Const oKodeInaktivTann As Short = -9999
    Public Const oKodeAnnenBetalerAvs As Short = 32003
    Public Const oKodeAnnenBetalerMot As Short = 32004
    Public Const oKodeATBContract As Short = 32005
    Public Const oKodeCorrection As Short = 32010
    Public Const oKodeFunn As Short = 30000
    Public Const oKodeFunnEndo As Short = 30001
    Public Const oKodeFunnPerio As Short = 30002
    Public Const oKodeTerapi As Short = 30100
    Public Const oKodeTerapiEndo As Short = 30101
    Public Const oKodeTerapiPerio As Short = 30102
    Public Const oKodeFaktura As Short = 22000
    Public Const oKodeSendtHenvisning As Short = 22100
    Public Const oKodeMottattHenvisning As Short = 22150
    Public Const oKodeRemittanceSavedNotSent As Short = 22160
    Public Const oKodeChangedReferencingDentist As Short = 22151
    Public Const oKodeSendtTeknSeddel As Short = 32100
    Public Const oKodeTeknSeddelArbeid As Short = 32101
    Public Const oKodeTeknSeddelFarge As Short = 32102
    Public Const oKodeTeknSeddelVedlegg As Short = 32103
    Public Const oKodeTeknSeddelKommentar As Short = 32104
    Public Const oKodeJournalRowComment As Short = 21003
    Public Const oKodeSurgeryEpicrisis As Short = 22806
    Public Const oKodeSendtTraumeEpikrise As Short = 22805
    Public Const oKodeNSBSkjema As Short = 22804
    Public Const oKodeGenerellEpikrise As Short = 22803
    Public Const oKodeSendtGenerellEpikrise As Short = 22802
    Public Const oKodeSendtEndoEpikrise As Short = 22801
    Public Const oKodeSendtPerioEpikrise As Short = 22800
    Public Const oKodeRemittanceResponseSavedNotSend As Integer = 22810
    Public Const oKodeMottattEpikrise As Short = 22850
    Public Const oKodeResept As Short = 22200
    Public Const oKodeExaminationForm As Short = 22250
    Public Const oKodeExaminationForm_Status As Short = 22251
    Public Const oKodeExaminationForm_Diagnose As Short = 22252
    Public Const oKodeExaminationForm_OwnTreatment As Short = 22253
    Public Const oKodeExaminationFormSv3 As Short = 22255
    Public Const oKodeRecordPrintout As Short = 22260
    Public Const oKodeKostoverslag As Short = 22300
    Public Const oKodeExecuteOrder As Short = 22350
    Public Const oKodeSFUIncrease As Short = 2450  'NSB
    Public Const oKodeRefTrygd As Short = 22400
    Public Const oKodeReports As Short = 22450
    Public Const oKodeAkontoFaktura As Short = 22500
    Public Const oKodeFunnskjema As Short = 22700
    Public Const oKodeTreatmentRequestReceived As Short = 22161
    Public Const oKodeLakarIntyg As Integer = 22303
    Public Const oKodeTilleggsSoknad As Integer = 22304
    Public Const oKodeSicklistedForm As Short = 22910
    Public Const oKodeAbonnement As Short = 22900
    Public Const oKodeDialogSent As Short = 22950
    Public Const oKodeDialogRecieved As Short = 22951
    Public Const oKodeDialogSaved As Short = 22952 'fritext
    Public Const oKodeBrev As Short = 22601  'Brev fra Office95/97
    Public Const oKodeEqulan As Short = 22650
    Public Const oKodeInnbetKontant As Short = 2000
    Public Const oKodeInnbetKort As Short = 2100
    ''' <summary>
    ''' These two are exactly the negatives of oKodeInnbetKontant (2000) and oKodeInnbetKort (2100),
    ''' so a sign test separates them from the positive codes.
    ''' </summary>
    Public Const oKodeInnbetKontantSlettet As Short = -2000
    Public Const oKodeInnbetKortSlettet As Short = -2100
    Public Const oKodeInnbetBank As Short = 2200
    Public Const oKodeInnbetPost As Short = 2300
    Public Const oKodeTap As Short = 2400
    Public Const oKodeGebyr As Short = 2500
    Public Const oKodeAvrunding As Short = 2600
    Public Const oKodeAdminFee As Short = 2700
    Public Const oKodeHonRed As Short = 3000
    Public Const oKodeHonRedGrpG As Short = 3001 'OPUS 2 - VAT
    Public Const oKodeAbsentBooking As Short = 3100
    Public Const oKodePurreGebyr As Short = 3200
    Public Const oKodeProv As Short = 3300
    Public Const oKodeMoms As Short = 7500
    Public Const oKodeMomsHog As Short = 7501
    Public Const oKodeLastSubscription As Short = 4350
    Public Const oKodeTekst As Short = 21000
    Public Const oKodeAlertTekst As Short = 21001
    Public Const oKodeAlertLockTekst As Short = 21002
    Public Const oKodeTraumeD As Short = 12100
    Public Const oKodeTraumeDSkjema As Short = 12101
    Public Const oKodeTraume As Short = 24400
    Public Const oKodeTraumeSkjema As Short = 24401
    Public Const oKodeKjOrtD As Short = 12200
    Public Const oKodeTMDD As Short = 12150
    Public Const oKodeOvertallig As Short = 10700
    Public Const oKodePsd As Short = 12700
    Public Const oKodePspPsu As Short = 29500
    Public Const oKodeKjOrt As Short = 29200 '2000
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
    Public Const oKodeKjOrtFase1 As Short = 29300
    Public Const oKodeKjOrtFase2 As Short = 29310
    Public Const oKodeKjOrtFase3 As Short = 29320
    Public Const oKodeKjOrtFase4 As Short = 29330
    Public Const oKodeKjOrtFase5 As Short = 29340
    Public Const oKodeKjOrtDivTekst As Short = 29350
    Public Const oKodeKjOrtStatus As Short = 29360
    Public Const oKodeKjOrtBehAvtale As Short = 29370
    Public Const oKodeKjeMotattBehAvtaleIRetur As Short = 29371
    Public Const oKodeKjOrtEval As Short = 29380
    Public Const oKodeKjOrtSalg As Short = 29387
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
    Public Const oKodeTekniker As Short = 27500
    Public Const oKodeProfylakse As Short = 25000
    Public Const oKodeSalg As Short = 25200
    ''' <summary>
    ''' oKodeRøntgen and oKodeRøntgenD hold the same value, 25500, so a stored code cannot tell them
    ''' apart, and a Select Case listing both as separate cases only ever reaches the first.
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
    Public Const oKodeDailyNotice As Short = 24600
    Public Const oKodeGull As Short = 26000
    Public Const oKodePelare As Short = 28300
    Public Const oKodeHemisekt As Short = 28150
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
    Public Const oKodeAmalgamT As Short = 20000
    Public Const oKodeTannfargetT As Short = 20100
    Public Const oKodeFasadeT As Short = 20200
    Public Const oKodeFissurT As Short = 21100
    Public Const oKodeMidlFyllingT As Short = 21200
    Public Const oKodeMidlKroneT As Short = 21300
    Public Const oKodeMidlEndoT As Short = 21400
    Public Const oKodePorselenT As Short = 20300
    Public Const oKodeGullT As Short = 20400
    Public Const oKodePelareT As Short = 20450
    Public Const oKodeHemisektT As Short = 20460
    Public Const oKodeKroneT As Short = 20500
    Public Const oKodeBropilarT As Short = 20600
    Public Const oKodeBroleddT As Short = 20700
    Public Const oKodeProteseT As Short = 20800
    Public Const oKodeEndoT As Short = 20900
    Public Const oKodeImplantatT As Short = 20950
    Public Const oKodeTraumeT As Short = 21500
    Public Const oKodeEx As Short = 28000
    Public Const oKodeExSuperfluous As Short = 29860
    Public Const oKodeMelketann As Short = 10200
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
    Public Const oKodePulpitt As Short = 12401
    Public Const oKodeNekrose As Short = 12402
    Public Const oKodeApikal As Short = 12403
    Public Const oKodeManglende As Short = 10300
    Public Const oKodeFerdig As Short = 4000
    Public Const oKodeSluttFlytt As Short = 6100
    Public Const oKodeIkkeKap As Short = 6101
    Public Const oKodeDød As Short = 6200
    Public Const oKodeIkkePlan As Short = 6201
    Public Const oKodeUteblittIPeriode As Short = 4900
    Public Const oKodeJatakk As Short = 5000
    Public Const oKodeNeitakk As Short = 5001
    Public Const oKodeRabatt As Short = 3400
    Public Const oKodeDeviation As Short = 22701
    Public Const oKodePatientMerged As Short = 21010


    'Konstanter for farger
    Public Const colDarkGreen = 8454016 '&H80FF80   'Lys gr?nn
    Public Const colLightGray = 14737632 '&HE0E0E0     'Lys gr?
    Public Const colDarkerGreen = 32768 '&H8000      '
    Public Const colDarkerGray = 4210752 '&H404040    '
    Public Const colLightYellowTimebok = 6750207 '&H66FFFF  ' Lys l?gul - brukes for Timebok
    Public Const colLightOrange = 10079487 '&H99CCFF   'Lys oransj
    Public Const colPink = 16764159 '&HFFCCFF       'Pink
    Public Const colMediumGray = 12632256 '&HC0C0C0    'Middels gr?
    Public Const GULLCOL = 49344 '&HC0C0         'Gull
    Public Const colDarkGray = 8421504 '&H808080       'M?rkegrå
    Public Const colLightYellow = 12648447 '&HC0FFFF    'Lys gul

    'Konstanter for gruppekoder
    Public Const oGruppeKodePasient As Short = 1       'Pasienter / trygdekontoret
    Public Const oGruppeKodeAnnet As Short = 0         'Annet
    Public Const oGruppeKodeSpesialist As Short = -1   'Spesialister
    Public Const oGruppeKodeTannlege As Short = -2     'Tannleger
    Public Const oGruppeKodeTrygdekontor As Short = -3 'Trygdekontor
    Public Const oGruppeKodeSosialkontor As Short = -4 'Sosialkontor
    Public Const oGruppeKodeTekniker As Short = -5     'Tekniker
    Public Const oGruppeKodeForsikringsselskap As Short = -6 'Forsikringsselskap
    Public Const oGruppeKodeFylke As Short = -7        'Fylke
    Public Const oGruppeKodeKommune As Short = -8      'Kommune
    Public Const oGruppeKodeFK As Short = -32000       'Faste kunder

    'databasenavn
    Public Const dbName As String = "OPUS.MDB"
    Public Const dbNameTest As String = "OPUSTEST.MDB"

    '#########################################
    '#      DEKLARASJON AV PROGRAMVARIABLE   #
    '#########################################
    Friend objPrn As New DTB.Prn
    Friend objJr As New DTB.Jr
    Friend objJr2 As New DTB.Jr
    ' OPUS 2
    Friend objISClaimMessageJr As New DTB.Jr
    Public objPayTerminal As OPUS.BusinessLogic.Entities.PayTerminal
    Public lLastSentSeqNbr As Integer 'Siste Des. nr.
    Public pubOrgNavn As String 'Variabel for organisasjons navn
    Public pupOrgID As Integer 'Variabel for organisasjons ID (ORGID)

    '##################################
    '#          BLANDET                      #
    '##################################

    Public pubRSc As New ADODB.Recordset    '=Klinikk
    Public pubRSw As New ADODB.Recordset    '=Worker
    ' Post recordsett
    Public RSpost As New ADODB.Recordset  'Postadresseregister
    Public OldpubWID As Integer
    Public pubWNo As Integer 'Global variable
    Public pubWPWID As Integer
    Public pubC As String    ' /Global
    Public pubW As String    ' /Enkelttannleger
    Public pubIDWorker As Integer 'Global variable
    Public pubIDWorkerCard As Integer
    Public pubIDCompany As Integer
    Public pubIDCompanyCard As Integer
    'Eksterne tannleger
    Public arrBTName() As String
    Public arrBFName() As String
    Public arrBEName() As String
    Public arrBName() As String
    Public arrBNo() As Integer
    Public arrBOption() As String
    Public arrCName() As String
    Public arrCNo() As Integer
    Public arrClinicName() As String
    Public arrClinicNo() As Integer
    Public DBFolder As String
    Public dbPath As String

    Public GlbPW As String
    Public GLBMaxDato As Date   'Global variable - Max Dato
    Public GLBMinDato As Date   'Global variable - Min Dato
    Public PubOK As Boolean

    Public GLBString As String
    Public GLBString2 As String
    Public GLBString3 As String
    Public GLBLong As Integer
    Public GLBLongEndo As Integer
    Public GLBDate As Date
    Public GLBHeadInnrykk As Short
    Public GlbMaxPas As Short
    ''' <summary>
    ''' Filled only by SettKretser. Element i of GLBKretsNavn, GLBKretsNr, GLBKretsKommune and
    ''' GLBKretsKode all describe the same district, so any change must keep the four arrays the
    ''' same length and order.
    ''' </summary>
    Public GLBKretsNavn() As String 'Kretsnavn for bruk i kretsoppsett-rutinen
    Public GLBKretsNr() As Integer  'Kretsnumrene-"-"-"-"-"-"-"-"-"
    Public GLBKretsKommune() As String 'Kommuner for skolekretsene
    Public GLBKretsKode() As String

    Public GlbSuperBin As Boolean
    Public GlbViseuBin As Boolean
    Public GlbUserBin As Boolean
    Public GlbMaxUsers As Integer
    Public LDato As Date
    Public bSetAppFocus As Boolean
    Public bOptimering As Boolean

    Public GlbPrnLn(9) As String
    Public rsCAT As New ADODB.Recordset

    Public GLBResFileIndex As Short


    Public GLBGrenseMT As Short
    Public GlbSMS As Boolean
    Public GlbDenTool As Boolean
    Public GlbCtakt As Boolean
    Public JrRegPID As Long
    Public JrRegTreatmentListID As Long
    Public JrRegPriceListID As Long
    Public JrRegInsuranceListID As Long
    Public GlbLanvivio As Boolean
    Public InitialCode As System.Nullable(Of Integer)
    Private _initialCodeX As System.Nullable(Of Integer)
    Private _initialCodeY As System.Nullable(Of Integer)
    Private _initialInvoiced As System.Nullable(Of Integer)
    Public HelpArray As ArrayList = New ArrayList()
    Friend Audit As clsAudit = New clsAudit


    '  New Scandinavian Payments
    Private _PayTerminalBase As Object
    Public regPayTerminal As String = ""

    Public UsedBelrirexTerminal As Boolean = False


    '#####################################
    '#        FIGURRUTINER (default)     #
    '#####################################

    Private Property PayTerminalBase As Object
        Get
            Return _PayTerminalBase
        End Get
        Set(ByVal value As Object)
            _PayTerminalBase = value
        End Set
    End Property


    ' SETTKRETSER
    '********************************************************
    'Formål: Lese inn kretsene som brukes i kretsoppsett-rutinen
    '        og lagre det i globale variable
    'Des. : Lese inn kretsene og sette opp hovedmenyen
    '********************************************************


    Function JrsqlDato(ByRef Dato As DateTime) As String
        On Error GoTo ErrorHandler
        Dim comma As String = "'"
        Dim sDato As String
        If IsDate(Dato) Then
            sDato = VB6.Format(Dato, "mm/dd/yyyy hh:nn:ss")
            ' In VB6.Format, "/" prints the locale's date separator, so on locales that use a
            ' period the result would contain periods. This Replace turns them back into slashes
            ' so the literal has the same shape on every machine.
            sDato = Replace(sDato, ".", "/", 1, -1, CompareMethod.Text)
            JrsqlDato = comma & sDato & comma
        Else
            JrsqlDato = ""
        End If
        Exit Function
' Shows the error and resumes at the statement after the one that failed, instead of passing the
' error up to the caller.
ErrorHandler:
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description)
        Err.Clear()
        Resume Next
    End Function

    ''' <summary>
    ''' Returns only the date part, as yyyy-mm-dd with no surrounding quotes and no time of day.
    ''' This differs from JrsqlDato, so a caller building SQL must add the quotes itself.
    ''' </summary>
    Function JrsqlDato2(ByRef Dato As Date) As String
        Try
            If IsDate(Dato) Then
                JrsqlDato2 = VB6.Format(Dato, "yyyy-mm-dd")
                JrsqlDato2 = Replace(JrsqlDato2, ".", "/", 1, -1, CompareMethod.Text)
            Else
                JrsqlDato2 = ""
            End If
        Catch ex As Exception
            UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description)
            Err.Clear()
            JrsqlDato2 = ""
        End Try

    End Function


    Public Sub OppdaterArkivMeny()
        '******************************************
        'Formål: Legge til ny pasient i Arkiv-menyen
        '
        'Input:  Ingen
        '******************************************




    End Sub

    Public Sub FjernFraArkivMeny(ByVal Indeks As Short)
        '***************************************************************
        'Formål: Fjerne en pasient fra Arkiv-menyen
        '
        'Input: Indeks - Indeksnummer (1 .. 10) til pasienten
        '***************************************************************


    End Sub

    ''' <summary>
    ''' Tpe 1 works on the ReceiptNo column and Tpe 2 on InvoiceNo. Tpe 3 only shows a message and
    ''' returns 0 without querying. Any other Tpe leaves fieldName empty, so the SELECT fails and
    ''' the error handler returns 0. The returned value is the counter after any change, and nothing
    ''' is changed when vfKunHent is true.
    ''' </summary>
    Public Function HentOgSettNr(ByVal Tpe As Short, Optional ByVal vfKunHent As Object = Nothing, Optional ByVal vlSetValue As Object = Nothing, Optional ByRef tmpAdoCon As ADODB.Connection = Nothing, Optional ByVal lngRID As Integer = 0) As Integer 'M?oppn? kvitteringsnr. eller Nyeste fakt.nr for systempreferanse (sys.pref)

        'Formål: A hente kvitt.nr (ReceiptNumber) eller faktnr (InvoiceNr) fra Personer-tabellen
        '        og huke det sammen med virket som returneres

        'Input: tpe  = 1 er kvitteringsnr, = 2 er fakturanr
        '       vfKunHent - hvis denne er sann, heves ikke tellern
        'Output: Kvitteringsnr eller fakturanr


        Dim i As Integer
        Dim bKunHent As Boolean
        Dim iSetValue As Integer
        Dim Sqltxt As String = ""
        Dim fieldName As String = ""
        Dim RS As ADODB.Recordset = Nothing
        Dim bOwnCon As Boolean

        On Error GoTo ErrorHandler


        ' When no connection is supplied, a separate connection is opened with AdoCon's connection
        ' string. It is closed again, and the parameter set back to Nothing, before the function
        ' returns.
        If Not VB.IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            ' initiate own ADODB connection
            tmpAdoCon = New ADODB.Connection
            ' The client-side cursor and the 200-second command timeout apply only to a connection
            ' opened here. A caller-supplied connection keeps whatever settings it already had.
            tmpAdoCon.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            tmpAdoCon.ConnectionString = AdoCon.ConnectionString
            tmpAdoCon.CommandTimeout = 200
            tmpAdoCon.Open()
            ' Every exit path, including the error handler, checks bOwnCon before closing. A
            ' connection passed in by the caller is therefore never closed here.
            bOwnCon = True
        End If

        '#20030506 Prioriterad: 2
        '#Sightly changed, if lngRID=0 then RBNr(busActiveActor) should be used
        '#asusme that this follow the active actor!!
        ' sätt till aktivt actor om lngRID oförändrad
        iSetValue = -1
        ' A lngRID of 0 falls back to objWkr.RBNr, so the counter row belongs to that business
        ' unless the caller names another.
        If lngRID = 0 Then lngRID = objWkr.RBNr

        ' The optional arguments are Object so that Nothing can mean "not given". A missing
        ' vfKunHent leaves bKunHent False, which means the counter is advanced.
        If Not IsNothing(vfKunHent) Then
            bKunHent = vfKunHent
        End If
        If Not IsNothing(vlSetValue) Then
            iSetValue = vlSetValue
        End If

        Select Case Tpe
            Case 1
                fieldName = "ReceiptNo" ' KVITT. NR
            Case 2
                fieldName = "InvoiceNo" ' FAKTURA
            Case 3
                UserMessage.ShowInformation("TODO: Nästa patientnummer ska inte hämtas från metoden HentOgSettNr. Ska använda en metod som använder sp SelectNewCusomterNo")
                If bOwnCon Then tmpAdoCon.Close() : tmpAdoCon = Nothing
                Exit Function ' PASIENTNUMMER
        End Select

        Sqltxt = "SELECT " & fieldName & " FROM BusinessActor WHERE BusinessLicenseID=" & CStr(lngRID)

        RS = New ADODB.Recordset
        ' A keyset cursor with optimistic locking lets the row be changed in place through
        ' RS.Fields and RS.Update, without a separate UPDATE statement.
        RS.Open(Sqltxt, tmpAdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' No row for this business returns 0 after showing resource message 366, and the counter
        ' is left untouched.
        If RS.EOF Then
            RS.Close()
            RS = Nothing
            HentOgSettNr = 0
            UserMessage.ShowError(LoadResString(366))
            If bOwnCon Then tmpAdoCon.Close() : tmpAdoCon = Nothing
            Exit Function
        End If

        ' Exactly one matching row is required. Two or more rows also return 0 with the same
        ' message, without changing anything.
        If RS.RecordCount = 1 Then

            ' A NULL counter is first saved as 0, so the increment below turns a fresh counter
            ' into 1. The Tpe 3 branch here cannot run, because Tpe 3 has already exited above.
            If IsDBNull(RS.Fields(0).Value) Then

                If Tpe = 3 Then
                    RS.Fields(0).Value = 100000
                    RS.Update()
                    i = CInt(IkkeNullTall(RS.Fields(0).Value))
                Else
                    RS.Fields(0).Value = 0
                    RS.Update()
                    i = CInt(IkkeNullTall(RS.Fields(0).Value))
                End If

            Else

                i = CInt(IkkeNullTall(RS.Fields(0).Value))

            End If
            ' Worked example with a stored value of 41. With no vlSetValue, 42 is saved and
            ' returned. With vfKunHent true, 41 is returned and nothing is saved.
            If Not bKunHent Then
                If iSetValue > -1 Then
                    ' Invoice case: with stored 41 and vlSetValue 40, the highest OCR-embedded
                    ' number is fetched. If it is 45, then 45 is saved and returned. If it is 30,
                    ' the requested 40 is saved, even though it is below 41.
                    If Tpe = 2 And iSetValue <= i Then
                        i = GetMaxFaktNoFromOCR(tmpAdoCon)
                        If i > iSetValue Then iSetValue = i
                    End If
                    ' i is read back from the field before Update, so the return value is exactly
                    ' what is being written.
                    RS.Fields(0).Value = iSetValue
                    i = CInt(IkkeNullTall(RS.Fields(0).Value))
                    RS.Update()
                ElseIf i > -1 Then
                    RS.Fields(0).Value = IkkeNullTall(RS.Fields(0).Value) + 1
                    i = CInt(RS.Fields(0).Value)
                    RS.Update()
                Else
                    i = CInt(IkkeNullTall(RS.Fields(0).Value))
                End If
            End If
            HentOgSettNr = i
        Else
            HentOgSettNr = 0
            UserMessage.ShowError(LoadResString(366))
        End If

        RS.Close()
        RS = Nothing
        If bOwnCon Then tmpAdoCon.Close() : tmpAdoCon = Nothing
        Exit Function

' Failure paths all return 0. A counter whose stored value is 0, read with vfKunHent, returns the
' same 0, so callers cannot use 0 alone to detect an error.
ErrorHandler:

        UserMessage.ShowError("HentOgSettNr" & vbCrLf & "Runtime Error # " & Err.Number & ": " & Err.Description)
        If Not RS Is Nothing AndAlso RS.State <> ADODB.ObjectStateEnum.adStateClosed Then RS.Close()
        RS = Nothing
        If bOwnCon AndAlso tmpAdoCon.State <> ADODB.ObjectStateEnum.adStateClosed Then tmpAdoCon.Close()
        If bOwnCon Then tmpAdoCon = Nothing
        Return 0

    End Function

    ''' <summary>
    ''' Scans every non-empty OCR of the objWkr.RBNr business and returns the largest number found
    ''' in them, or 0 when none qualify. HentOgSettNr uses this to raise an explicitly requested
    ''' invoice number.
    ''' </summary>
    Private Function GetMaxFaktNoFromOCR(tmpAdoCon As ADODB.Connection) As Integer
        'For all OCR numbers find the max Faktura numb
        'same as the VB6 ifnot needed in this .NET instance
        On Error Resume Next

        'Returnes
        Dim faktNo As Integer
        Dim iLen As Short
        ' The number of trailing OCR characters that are checked is 11 when OpusLang is 1 and 10
        ' otherwise. The value is set again for each row in the loop.
        Select Case UpgradeSupport.OpusLang
            Case 1 '=Norwegian
                iLen = 11
            Case Else
                iLen = 10
        End Select

        ' hent siste OCR
        Dim sqlTxt As String
        Dim RS As New ADODB.Recordset
        ' Rows whose OCR is NULL or empty are filtered out in SQL. The join to BusinessActor
        ' limits the rows to the business given by objWkr.RBNr.
        sqlTxt = "SELECT OCR, OCRID FROM Betaling" & " INNER JOIN BusinessActor ON Betaling.RID = BusinessActor.BusinessLicenseID" & " WHERE NOT OCR IS NULL AND OCR <> ''" & " AND BusinessLicenseID=" & CStr(objWkr.RBNr)

        ' hent det siste aktuelle OCR nummer
        RS.Open(sqlTxt, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not RS.EOF Then
            ' finn aktuelt id i OCR nummer
            While Not RS.EOF
                Select Case UpgradeSupport.OpusLang
                    Case 1 '=Norwegian
                        iLen = 11
                    Case Else
                        iLen = 10
                End Select
                ' Worked example with iLen 10, OCRID "12" and OCR "120001234567". The leading 12 −
                ' 10 = 2 characters are "12", which matches OCRID. The last 10 characters are
                ' "0001234567", and their first 7 give Val("0001234") = 1234.
                If Len(IkkeNull(RS.Fields("OCR").Value)) >= iLen Then
                    If Left(RS.Fields("OCR").Value, Len(RS.Fields("OCR").Value) - iLen) = IkkeNull(RS.Fields("OCRID").Value) Then
                        ' Only the first 7 of the trailing iLen characters are compared. Any
                        ' further characters do not affect the result.
                        If Val(Left(Right(RS.Fields("OCR").Value, iLen), 7)) > faktNo Then
                            'Må har 0 forran nr her for passer 7 posisjoner
                            faktNo = CInt(Val(Left(Right(RS.Fields("OCR").Value, iLen), 7)))
                        End If
                    End If
                End If
                RS.MoveNext()
            End While
        End If

        RS.Close()
        RS = Nothing

        Return faktNo

    End Function





    ''' <summary>
    ''' Reads setting 1500 at sub-index 4 for the active business's ActorID and converts it to
    ''' Integer. It differs from HentSisteOvfID only in that sub-index.
    ''' </summary>
    Public Function HentSisteOvfIDSecondFile() As Integer
        ' Formål retunere siste overføringsnummer

        On Error GoTo ErrorHandler

        Dim iWNo As Byte = 4
        Return CInt(OpusGlobal.Instance.Setting.GetSetting(1500, iWNo, OpusGlobal.Instance.ActiveBusiness.ActorID).Value)
' Reached only when reading or converting fails, because the Return above skips it otherwise. The
' function then ends with the Integer default of 0.
ErrorHandler:
        VisErr("MainOpus, HentSisteOvfIDSecondFile")
        Err.Clear()

        Exit Function
    End Function

    ''' <summary>
    ''' Same as HentSisteOvfIDSecondFile but at sub-index 1. A missing or non-numeric setting ends
    ''' in the error handler and returns 0.
    ''' </summary>
    Public Function HentSisteOvfID() As Integer
        ' Formål retunere siste overføringsnummer

        On Error GoTo ErrorHandler

        Dim iWNo As Byte = 1
        Return CInt(OpusGlobal.Instance.Setting.GetSetting(1500, iWNo, OpusGlobal.Instance.ActiveBusiness.ActorID).Value)
ErrorHandler:
        VisErr("MainOpus, HentSisteOvfID")
        Err.Clear()

        Exit Function
    End Function

    Public Sub SettKretser()
        'Kretsene settes som globale tabeller
        On Error GoTo ErrorHandler

        Dim i As Short
        Dim SkNavn As String
        Dim Rs As New ADODB.Recordset
        Dim Sqltxt As String


        ' Resets all four arrays to a single empty element first, so an empty query result leaves
        ' them at length 1 rather than holding districts from an earlier call.
        ReDim GLBKretsNavn(0)
        ReDim GLBKretsNr(0)
        ReDim GLBKretsKommune(0)
        ReDim GLBKretsKode(0)

        ' The LEFT JOIN keeps districts that have no matching municipality. DISTINCT collapses the
        ' repeated rows the join produces when the postal register holds several rows with the
        ' same Kommunekode and name.
        Sqltxt = "SELECT DISTINCT Skolekretser.Nr, Skolekretser.Tekst AS Kretsnavn, Skolekretser.Kretskode, " & "Skolekretser.Kommunekode, Postadresseregister.Kommunenavn " & "FROM Skolekretser LEFT JOIN Postadresseregister ON " & "(Skolekretser.Kommunekode = Postadresseregister.Kommunekode) " & "ORDER BY Skolekretser.Kommunekode, Skolekretser.Kretskode"
        If Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
        ' The static cursor reports an exact RecordCount, which is needed before the loop to size
        ' the arrays.
        Rs.Open((Sqltxt), AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Rs.EOF Then
            ReDim GLBKretsNavn(Rs.RecordCount - 1)
            ReDim GLBKretsNr(Rs.RecordCount - 1)
            ReDim GLBKretsKommune(Rs.RecordCount - 1)
            ReDim GLBKretsKode(Rs.RecordCount - 1)

            Do While Not Rs.EOF
                SkNavn = IkkeNull(Rs.Fields("Kretsnavn").Value)
                ' Appends the municipality name when one was joined. For example, Tekst "Sentrum"
                ' with Kommunenavn "Oslo" is stored as "Sentrum, Oslo", while a NULL name leaves
                ' just "Sentrum".
                If Not IsDBNull(Rs.Fields("KommuneNavn").Value) Then SkNavn = SkNavn & ", " & Rs.Fields("KommuneNavn").Value
                GLBKretsNavn(i) = SkNavn
                GLBKretsNr(i) = CInt(Rs.Fields("Nr").Value)
                GLBKretsKommune(i) = IkkeNull(Rs.Fields("Kommunekode").Value)
                GLBKretsKode(i) = IkkeNull(Rs.Fields("Kretskode").Value)
                Rs.MoveNext()
                ' i advances once per row, after all four arrays are written, which keeps index i
                ' pointing at the same district in each array.
                i = i + 1
            Loop
        End If
        Rs.Close()
        Rs = Nothing
        Exit Sub
' An error partway through leaves the arrays sized for every row, but only the rows read before
' the error are filled in.
ErrorHandler:
        VisErr("SettKretser")
        Err.Clear()
    End Sub
End Module
