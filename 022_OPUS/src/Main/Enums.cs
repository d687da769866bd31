using System;

namespace OPUS.Main
{
    /// <summary>
    /// Values after NotSet are implicit, so each member's number is its position; inserting or
    /// reordering shifts every later value.
    /// </summary>
    public enum EntityGroup
    {
        NotSet = 0,
        Patient,
        Business,
        Enterprise,
        Employee,
        Computer,
        Room,
        AppointmentBook,
        OpusModules,
        ThirdPartyModules,
        Economy,
        DentalRecord,
        Application,
        Announcement,
        ArchiveListing,
        Reports,
        License,
        University,
        MessageCentral,
        AccessSystem,
        PRIVILIX,
        V8Dashboard,
        // Groups that 070's upgrade steps register in or remove from table PermissionEntityGroup (OpusUpdate.Updates1153To1234,
        // .Updates1235To1316, .Updates1317To1393, .Updates1637To1686, .Updates1843To1879, .Updates1997To2070, .Updates2071To2146,
        // .Updates2147To2161, in that order); no other code gives them a value: theirs are new.
        Settings,
        Statistics,
        ePaper,
        Estimate,
        StudentJournal,
        PatientInfo,
        PreblockModel,
        EconomyAgreementPrice,
        // OpusUpdate.Updates2173To2255 registers the PACS permissions' group: new.
        PacsPermissions
    }

    public enum ExternalServiceValidFor: short
    {
        Database = 0,
        Business = 1,
        Employee = 2,
        User = 3,
        Clinic = 4,
        OPUS = 5,
        Provider = 6,
        // SjukraService (Icelandic TLK) reads its settings under this scope; no other code gives it a number: new.
        dentaltreatments = 7,
        // 032's frmFMNotifications reads the services set up for the whole database (business -1) under this name.
        Permanent = Database,
        // 007's frmJrLinje reads the deflection report service under these scopes (the journal entry's, the dental
        // one's); no other code gives them a number: new, the next unused numbers.
        JournalEntry = 8,
        Dental = 9,
        // 032's ctrlWebServiceTab reads the whole database's scope and the logged-on user's under these names.
        Global = Database,
        AppLoggedOnUser = User,
        // 056's main window opens the active provider's services under this name.
        Actor = Employee,
        // 007's frmTannlanradex reads the risk-analysis service of the tooth-health data under this scope; no other
        // code gives it a number: new, the next unused number.
        TannlanradexRiskEntry = 10,
        // 032's LANVIVIO frmReportPatients reads the patient report service under this scope: the LANVIVIO service that
        // carries the patient report button is stored with ValidFor 0 (022's ExternalServiceModifier).
        Patient = Database,
    }

    /// <summary>
    /// Country editions take one bit each so they can be combined; InternalNorway 0x6 is Internal
    /// 0x2 plus Norway 0x4.
    /// </summary>
    [Serializable]
    [Flags]
    public enum OpusBuild
    {
        None = 0x0,
        Default = 0x1,
        Internal = 0x2,
        Norway = 0x0004,
        InternalNorway = 0x0006,
        Sweden = 0x0008,
        /// <summary>
        /// InternalSweden 0xA is Internal 0x2 plus Sweden 0x8.
        /// </summary>
        InternalSweden = 0x000A,
        Denmark = 0x0010,
        Finland = 0x0020,
        Iceland = 0x0040,
        /// <summary>
        /// General 0x7FFF sets the low fifteen bits, so it includes every edition defined here.
        /// </summary>
        General = 0x7FFF,
        // Edition names that 009 OpusApp uses (UsesInsuranceSystem, defaults, IniAppSettings): the country ones
        // stand for the editions above, the others are editions of their own.
        BasicBuild = Default,
        ALL = General,
        SE = Sweden,
        // The Swedish build under the name 070's upgrade step Update1227 compares with.
        OpusSweden = Sweden,
        DK = Denmark,
        FK = 0x0080,
        FT = 0x0100,
        Basic6 = 0x0200,
        BE = 0x0400,
        ES = 0x0800,
        HK = 0x1000,
        // Editions whose agenesia mark 008's AgenesiaSurface labels "AG" (EPJ) and "AP" (FMK).
        EPJ = 0x2000,
        FMK = 0x4000,
        /// <summary>
        /// Added to the build of internal installations, outside General.
        /// </summary>
        BrightPensionBuild = 0x8000,
        // Product lines that 067's frmPrintSettings tells apart (dental, vision therapy, physiotherapy); no other
        // code gives them a value: theirs are new, bits above the editions, outside General.
        Dental = 0x10000,
        VT = 0x20000,
        Physio = 0x40000,
        // Editions that 070's upgrade steps compare the current build with (OpusDBPredef.Setting, OpusConvert.Converts6068To6080); no other
        // code gives them a value: theirs are new bits outside General (its fifteen bits are all named).
        FM = 0x80000,
        HygienistKP = 0x100000,
        // Names that 068's frmDatabaseManager uses: BuildInternational is the Internal flag; BuildJapanNoChoice (a Japan build
        // that asks for the database language) has no other code gives a value: new bit, no country maps to it.
        BuildInternational = Internal,
        BuildJapanNoChoice = 0x200000,
        // Editions that 008's RecordGraphicsPanel tells apart (fixed caries captions, the clinic's day note and planned
        // item, a hidden caries entry); no other code gives them a value: new bits, outside General.
        TAND07 = 0x400000,
        OpusClinic = 0x800000,
        Drabevik = 0x1000000,
        // The editions in which 055's SchedulerUI.NewPreblock divides a type-7 preblock into standard-length parts; no other
        // code gives them a value: new bits, no country maps to them.
        Scandinavia = 0x2000000,
        Customized = 0x4000000,
        // 007's frmJrLinje checks the light edition before it asks for the treatment list; no other code gives a
        // value: a new bit, no country maps to it.
        Light = 0x8000000,
        // 070's Update2088/Update2099 tell installations of build 2070 by this edition flag; no other code gives a
        // value: a new bit, no country maps to it.
        Build2070 = 0x10000000,
        // 070's OpusConvert.Converts6031To6044 names the editions it converts by these short names: the internal build and the countries.
        Int = Internal,
        Fi = Finland,
        Nor = Norway,
        Se = Sweden,
        // Editions that 032's record-text grid (GridHandler, RecordTextData: other versions) tells apart; no other code
        // gives a value and only two bits free: distinct new values above bit 29 (compared by equality only), no country
        // maps to them.
        Public = 0x20000001,
        Electron = 0x20000002,
        Malaga = 0x20000003,
        Sevilla = 0x20000004,
        DORRIDOR = 0x20000005,
        QUADERA = 0x20000006,
        GALLEMEX = 0x20000007,
        PELTATO = 0x20000008,
        Lanvidex = 0x20000009,
        // The editions whose Start Patient item (056's mnuEreceptNorwayStartPatient) starts the Norwegian prescription
        // module (KP) or the Finnish service event (DS); no other code gives a value: distinct new values as above.
        KP = 0x2000000A,
        DS = 0x2000000B
    }

    /// <summary>
    /// Values match OpusBuild so a country converts to a build flag by cast, but this enum has no
    /// Flags attribute and no Internal member.
    /// </summary>
    [Serializable]
    public enum OpusCountry
    {
        None = 0x0,
        Default = 0x1,
        Norway = 0x0004,
        Sweden = 0x0008,
        Denmark = 0x0010,
        Finland = 0x0020,
        Iceland = 0x0040,
        General = 0x7FFF,
        UnitedKingdom = 0x0080,
        // Names that 068's frmDatabaseManager leaves out of its country list: no country and all countries.
        Undefined = None,
        AllCountries = General,
        // The country 053's DB tool sets for itself; no other code gives it a value: a new bit that no OpusBuild
        // member holds (GetBuild gives Default).
        US = 0x400000,
        // India and Russia (049's Application.Utg1 gives them codes 8 and 9): no other code gives a value, new bits
        // that no OpusBuild flag uses.
        IN = 0x800000,
        RU = 0x1000000,
        // Holland (language code 4 in 007's UpgradeSupport.OpusLang) has no other code gives a value: new bit.
        Holland = 0x2000000,
        // Read by 007's Reseptutskrift (the prescription layouts per country): NotDefined is no country; Estonia, Germany,
        // Bosnia and Herzegovina and Wuestenrot have no other code gives a value: new bits that no OpusBuild flag uses.
        NotDefined = None,
        Estonia = 0x4000000,
        Germany = 0x8000000,
        BosniaAndHerzegovina = 0x10000000,
        Wuestenrot = 0x20000000,
        // 032's frmChangeLanguage lists every language but these two: no country and all countries (the top of the
        // list). NorwayWithLSF (032's frmCustomer shows the SF number in the HPR box there) has no other code gives a
        // value: new bit.
        Unknown = None,
        Max = General,
        NorwayWithLSF = 0x40000000,
        // 018's blank health declaration (rptHealth) leaves three fields out for Spanish installations; no other code
        // gives a value: new bit that no OpusBuild flag uses.
        Spanish = 0x10000,
        // 032's PriceListUI deletes empty prices on the server before loading the price lists in this country; no
        // other code gives a value: new bit that no OpusBuild flag uses.
        Azerbadjan = 0x20000,
        // 007's frmRptTHD shows homes and patient groups in New Zealand (with Opus_N); no other code gives a value: new,
        // the top bit, which no other country or OpusBuild flag uses.
        NewZealand = int.MinValue,
        // 055's SchedulerUI.ActorChanged ignores the message central's patient changes in Qatar; no other code gives a
        // value: a new bit, free among the countries.
        Qatar = 0x80000,
        // 056's main window shows the e-prescription menus of this country; no other code gives a value: new bit that no
        // OpusBuild flag uses.
        Italy = 0x40000,
        // 032's RecordTextData (another version) orders the tooth events otherwise in Portugal; no other code gives a
        // value: a new bit that no other country or OpusBuild flag uses.
        Portugal = 0x100000
    }

    [Serializable]
    public enum FileStreamSettings
    {
        UseStreamingFileAccess = 1,
        AD_Username = 2,
        AD_Password = 3
    }

    [Serializable]
    public enum InvoicePaymReceiver
    {
        OpusNull = -1,
        // 049's Worker starts with NaN, the "no value" of OpusNull.
        NaN = OpusNull,
        OpusNone = 0,
        OpusComp = 1,
        OpusOrg = 2
    }

    [Serializable]
    public enum InvoiceDesignType
    {
        OpusNone = 0,
        OpusDK71 = 1,
        OpusDK75 = 2
    }

    [Serializable]
    public enum MajorApplicationType
    {
        None = 0,
        // 070's OpusConvert.Converts6046To6065 starts with the type not yet read from the licence under this name.
        Unset = None,
        Private = 1,
        PublicSector = 2,
        ServiceForMore = 3,
        Dental = 4,
        Call_Center = 5,
        NorwayPublicSector = 6,
        // Types that 070 compares the licence's application type with (OpusUpdate.Updates1525To1579, OpusConvert.Converts6046To6065); no other code
        // gives them a value: theirs are new.
        UAD = 7,
        Familiy = 8,
        // 039's two frmAvstämning copies test Kassa and SMS in the same place (comment limit 27): one type; value new.
        Kassa = 9,
        SMS = Kassa,
        // Edition versions that 049's Application.Utg1 tells apart (V1 gives edition 1/5, V2 edition 2/6); no other
        // code gives a value: new.
        V1 = 10,
        V2 = 11,
        // 032's frmSearch shows the clinic and district columns only in ODP (the public-sector install, whose patients
        // belong to clinics and districts): PublicSector under another name.
        ODP = PublicSector,
        // 032's MainActorBaseUI shows OPplicare's patients by age group, and frmPatientSettings names the age-group
        // option for TannhelseSky: one type under two names; no other code gives a value: new.
        OPplicare = 12,
        TannhelseSky = OPplicare,
        // 055's waiting-list statistics shows its age-group choices in Elderix; no other code gives a value: new.
        Elderix = 13,
        // 007's frmRptTHD shows homes and patient groups in New Zealand with this type; no other code gives a value: new.
        Opus_N = 14,
        // 056's SetCustomerStatus marks a finished treatment (" F ") in the Swedish PasPodc type with the BaseDental minor type:
        // new, the next unused number.
        PasPodc = 19,
        // 007's frmTannlanradex (with EconomyType.CapitationWithManualFee); no other code gives a value: new.
        BookingSoftware = 15,
        // 007's frmJrLinje tells these apart: the public dental service is the public-sector install (ODP) under another
        // name; the care install (SkapaAb keeps its risk in Risk) and Vokenbarnehage (its price levels follow the code's
        // letter) have no other code gives a value: new, the next unused numbers.
        PublicDentalService = PublicSector,
        Care = 16,
        Vokenbarnehage = 17,
        // 056's archive list shows its "D-letter" menu in this type; no other code gives a value: new, the next unused number.
        AccountingProgram = 18,
        // 032's frmCustomerHistory shows the school field in Denmark only in this type (the school dental install); no other code
        // gives a value: new, the next unused number.
        Schools = 20,
        // 032's frmExternalService licenses the OPUSWeb/EhelseSSL tabs in this type; no other code gives a value: new,
        // the next unused number.
        Lavtrofast = 21
    }

    [Serializable]
    [Flags]
    // The automatic economy exports 007's frmOmsetn runs (RunAutomaticEcoReport: the SIE export, Sweden's, and the
    // Bellaren export); for that caller, numbered in order of first use.
    public enum AutoEcoExport
    {
        SieExport = 0,
        Bellaren = 1
    }

    public enum MinorApplicationType
    {
        None = 0,
        University = 1,
        Military = 2,
        Shop = 4,
        StandAlone = 8,
        // For 056's frmOPUS (Translate, SetPermissions): UniversityApp is University; SkuespillerEngine an unused
        // bit, new.
        UniversityApp = University,
        SkuespillerEngine = 16,
        // Minor types that 007 asks for (clsAccounts: Nimi; modAReports: Opus_T; modFaktura's F-tax text: Business);
        // no other code gives a value: new bits.
        Nimi = 256,
        Opus_T = 512,
        Business = 1024,
        // 007's modFaktura.FinnTekst (company texts in the Icelandic invoicing program): new bit.
        Faktura = 2048,
        // 007's frmChoosePrintingText takes the company's own report texts in this minor type with language 0, the rule
        // rptTilbud keeps for TannlegeOPUS (no bit is left): the same type.
        OPUSTannhelsekontor = TannlegeOPUS,
        // Minor types that 049's Application.Utg2 asks for; no other code gives a value: new bits.
        ConnectOpus = 128,
        Practica = 32,
        // 007's UpgradeSupport.FillCboProvider reads the doctors of an ordination (medical) install; new bit.
        OrdinationDoctor = 64,
        // Minor types that 007's forms (InngGiro2, Kostnadsoverslag) ask for; no other code gives a value: new bits.
        Kredittinformasjon = 4096,
        RomeService = 8192,
        CareSystemAdmin = 16384,
        Tandlakarnas = 32768,
        // 032's frmSearch gives the dentist caption the doctor wording in this minor type: new bit.
        Dentist = 65536,
        // 032's frmEmployeeArchive shows the university elements (year column, add button) in SEAM_HIU: the
        // University type under another name.
        SEAM_HIU = University,
        // 032's PatientUIBase sends Sectra messages only in the Norwegian DentalCare type: new bit.
        DentalCare = 131072,
        // 007's rptTilbud prints the company's own report texts in this minor type (with language 0): new bit.
        TannlegeOPUS = 262144,
        // 007's frmPasientStat (Frontdesk: employee by the item's data) and frm_rptTekster (HMS: texts by pubCID) ask
        // these minor types; no other code gives a value: new bits.
        Frontdesk = 524288,
        HMS = 1048576,
        // 055's frmToday shows the clinical view of today's list in this minor type: new bit.
        Clinical = 2097152,
        // 055's frmScheduler loads company-specific report texts in the Danish Dalnovik build: new bit.
        Dalnovik = 4194304,
        // 055's frmBooking shows pride providers and resource-type rules in these minor types: new bits.
        Scheduler = 8388608,
        Planner = 16777216,
        // 055's CreateBooking gives a resource booking (resource type 2 and up) no responsible employee in the home-care
        // (Hjemmesykepleien) type, the rule frmBooking keeps for Planner: the same type.
        HomeCare = Planner,
        Opus = 33554432,
        // 056's SetCustomerStatus (with the PasPodc major type), and no single bit is free: the lowest value that no
        // member has (the type is compared whole).
        BaseDental = 3,
        // 055's frmPrintRecallCard takes the company's report texts for the Norwegian patient recall type: new bit.
        PatientRecall = 67108864,
        // 055's rptRecallCard: the same Norwegian type, whose recall cards take the report texts (type 100) of the
        // card's business, as the form takes the active business's.
        DentalPro = PatientRecall,
        // 007's Journal grid (ProcessJournalRow) shows each row's clinic in this minor type: new bit.
        Odontology = 134217728,
        // 062's Sykemelding (CreateSykMeldMsgHead) takes the sender's name from the business's last name in this minor
        // type: new bit.
        PN = 268435456,
        // 007's HenvNy places a recipient button otherwise in the Helse Øst type, frmEpicrisis names the referring dentist
        // as a doctor in the dental-education type: new bits.
        Helse_Øst = 536870912,
        DentEdu = 1073741824,
        // 007's frm_StatusSok heads the birth-date column "customer number" in this minor type: new bit, the last one
        // free (the sign bit).
        Denit = int.MinValue,
        // 007's turnover history (frmOverfor) writes the Agresso file again in the Sie minor type Acos; no other code gives it a
        // value and no bit is free: the next value that no member has (the type is compared whole, as BaseDental).
        Acos = 13,
        // 007's frmEndreBeh (OPUS_Und, the teaching install) and frmMottaHenvisning (Tannlege, whose dentist button takes
        // the doctor wording, as Dentist gives 032's frmSearch): the same types under other names.
        OPUS_Und = DentEdu,
        Tannlege = Dentist,
        // 007's modFaktura.GenerateReportTextQuery takes the company's own report texts in Norwegian in this minor
        // type, the rule rptTilbud keeps for TannlegeOPUS: the same type.
        OPUSKunde = TannlegeOPUS,
        // 056's archive list shows the queue categories and levels (its query's "university" filter) in these types.
        KeyPort = University,
        DentalProgram = University,
        // 023's cls_HELFO.SkrivNoAlleRegn takes the claim's practitioner per employee in the Norwegian dental type: the
        // DentalCare type under another name.
        dental = DentalCare,
        // 062's cls_HELFO.SkrivNoAlleRegn: the same per-employee claim query as 023's dental type.
        Project = DentalCare,
        // 055's frmAppointments reads the clinic's own card texts in the Danish installation of this type; its sibling
        // frmBooking reads them for the Danish Opus installation: the Opus type.
        Digitalrøntgen = Opus,
        // 007's BetAvt prints the payment plan's part invoices with the credit-information prints
        // (PrintSDelFakturaKI) in this minor type, the rule the payment list keeps for Kredittinformasjon: the same type.
        OpusKrone = Kredittinformasjon,
        // 007's Journal: the company's own report texts with language 0 (ReportText) are TannlegeOPUS's (as rptTilbud);
        // the student button shows in the dental-education type (Student_Dental, DentEdu); the Swedish remittance items show
        // in the latest version's type: no bit is left, and this version is the latest, so the plain type (None).
        ReportText = TannlegeOPUS,
        Student_Dental = DentEdu,
        LatestOPUSVersion = None,
        // 007's frmCfgAccLink reads the Agresso export folder in these types; no bit is left: the lowest values that
        // no member has (the type is compared whole, as BaseDental).
        Karius = 5,
        Kariusnord = 6,
        // 007's turnover window (frmOmsetn) asks these types (Ingen: none); no bit is left: the next lowest values that
        // no member has.
        Ingen = None,
        SieV4 = 7,
        DentalOffice = 9,
        Maskinader = 10,
        Agresso = 11,
        // 032's BusinessUI hides the company-texts box in the Swedish document-management type (SFM); no bit is left:
        // new, the first free value that no member holds (the type is compared whole).
        SFMDocMang = 12
    }

    [Serializable]
    public enum OpusMembershipProviderType
    {
        None = 0,
        OpusMembershipProvider = 1,
        DomainMembershipProvider = 2,
        OpusProvider = OpusMembershipProvider,
        AdProvider = DomainMembershipProvider,
        // 032's frmUser/frmUserSettings name the providers so: none chosen, the program's own, the domain's.
        Undefined = None,
        Opus = OpusMembershipProvider,
        Domain = DomainMembershipProvider,
        Active_Directory = DomainMembershipProvider
    }

    [Serializable]
    public enum OpusModules
    {
        Main = 0,
        Dental = 1,
        DentalOrtho = 2,
        DentalSurgeon = 3,
        Scheduler = 4,
        Tannlegevakten = 5,
        SMS = 6,
        Announcement = 7,
        SearchMaster = 8,
        OCR = 9,
        CTakt = 10
        
    }

    /// <summary>
    /// Powers of two so modules can be combined; Dental plus Scheduler is 5.
    /// </summary>
    [Serializable]
    [Flags]
    public enum OpusModulesKASTAS
    {
        None = 0,
        Dental = 1,
        DentalOrtho = 2,
        Scheduler = 4,
        FKSystem = 8,
        StarterSystem = 16,
        TSSystem = 32,
        ASystem = 64,
        // 056's archive list shows its orthodontic filters with this module.
        Orthodontia = DentalOrtho
    }

    /// <summary>
    /// For its readers: the initial-balance menus of 056's main window hand 018's UIDental.OpenInitialBalance one
    /// of these, which 007's Service.OpenInitialBalance passes on as the classic Balanse form's load type (a Short). The
    /// load types 3 (the initial balance, saved at once with the first language index), 4 and 6 (the incoming qualifying amount under and over
    /// 65: Service.OKToOpenBalance checks them) and 5 (the due date) are named by Balanse's callers; no file gives the
    /// other three, so they take the next free values after 6.
    /// </summary>
    /// <summary>
    /// For its reader (007's InngGiro2: the care system's administration business may do the invoice tasks in the
    /// all-providers view): the business's ActorID. No file gives it; 0 is no business's ActorID, so no business is taken
    /// for it until one is given here.
    /// </summary>
    public enum ActiveBusiness
    {
        HelsesekretariatBPCS2 = 0
    }

    public enum BalanceLoadType : short
    {
        InitialBalance = 3,
        InitialQualifyingAmount = 4,
        InitialQualifyingAmount65 = 6,
        TVR2008 = 7,
        InheritedBalance2 = 8,
        ForTVR2008 = 9
    }

    public enum OpusWindowType
    {
        None = 0,
        SePaymentSpec = 1,
        // The window kinds the main window's CheckOpenWindow tells apart (018's claim list asks for the payment
        // specification under this name); the TVR window has no other code gives a number: the next free one.
        PaymentSpecification = SePaymentSpec,
        Tvr2008 = 2
    }

    public enum PermissionType
    {
        None = 0,
        UserGroup_R_FC = 1,
        UserGroup_Yes = 2,
        UserGroup_Own_All = 3,
        Application_Yes = 4,
        UPEmployee_Yes = 5,
        UserGroup_R_C_M_D = 6,
        UserGroup_C_M_D = 7,
        UPBusiness_Yes = 8,
        UserGroup_Own_District_All = 9,
        // Types that 070's upgrade steps write into table PermissionType / PermissionEntity.PermissionType_ID
        // (OpusUpdate.Updates1317To1393, .Updates1471To1524, .Updates2173To2283.Competing, in that order); the seed (rows 1-9) gives them no value: theirs are new.
        eReadOnly = 10,
        WitnessOnly = 11,
        AdministrativePermission = 12,
        // OpusUpdate.Updates2173To2255 writes the economy type: the next free value.
        Economy = 13
    }

    public enum PermissionOwnerType
    {
        NotSet = 0,
        Application = 1,
        UserGroup = 2,
        Business = 3,
        Employee = 4,
        Enterprise = 5,
        UPApplication = 6,
        UPBusiness = 7,
        UPEmployee = 8
    }

    /// <summary>
    /// Each right is one bit and rights combine with bitwise OR, so new members need an unused
    /// power of two.
    /// </summary>
    [Flags]
    public enum Permission: short
    {
        NotSet = 0,
        Read = 1,
        Create = 2,
        // 055's resource window asks for the right to add (create) resources.
        Add = Create,
        Modify = 4,
        Delete = 8,
        View = 16,
        Yes = 32,
        
        Own = 64,
        All = 128,
        FullControl = 256,

        /// <summary>
        /// District is declared below this member but still counts, since enum members may refer to
        /// later ones; the sum is 1023, all ten bits.
        /// </summary>
        TotalState = Read + Create + Modify + Delete + View + Yes + Own + All + FullControl + District,        
        
        
        District = 512,

        // For callers (009 handlers, 055, 007): WRITE asks for both create and modify; View_Protected and
        // Levittivarning are rights of their own, each an unused bit.
        WRITE = Create | Modify,
        // Read as Write by 006 (frmPatientCategory), 018 and 055: the same right as WRITE.
        Write = WRITE,
        // 018's frmSubscription2008List asks for the right to read and write the care contracts.
        ReadWrite = Read | WRITE,
        View_Protected = 1024,
        Levittivarning = 2048,
        // For 067 (PermissionProvider, WizardForm, ButtonPanel, frmPrintSettings): None is no permission set
        // (NotSet); Permission_to_access and Admin are rights of their own, unused bits, new.
        None = NotSet,
        // 007's frmChoosePrintingText designer: its OK button asks no right (NotSet).
        availableAktuellt = NotSet,
        Permission_to_access = 4096,
        Admin = 8192,
        // 008's RecordGraphicsPanel asks Execute of an execute-type entity: the Yes right under another name (070's
        // OpusDBPredef gives ExecutePerm entities the default mask 0x20, Yes; their permission types are the *_Yes ones).
        Execute = Yes,
        // Read by 006 frmCustomer: activating/deactivating a home customer, a right of its own; unused bit, new.
        Active = 16384,
        // As 056's frmOPUS SetPermissions (and 032, 018, 055) use it: Edit is the right to modify; Print is a right of its own, an unused bit, new.
        Edit = Modify,
        // 055's frmBooking: the right to change SMS templates, the right to modify.
        UpdateAccess = Modify,
        Print = -32768, // the top bit of the short
        // 007's FKassen designer ties five panels to Hide; no bit is left and no other code gives it a value: it asks
        // no right (NotSet), so the panels stay as the designer made them.
        Hide = NotSet,
        // 055's frmPrintRecallCard lets address-protected patients into the recall card list with this right of the
        // scheduler's second page: the All right (070's update 42: print one's own or all recall cards).
        ViewAll = All,
        // 055's SchedulerUI.Form_KeyUp (Shift+F3) shows the bookings' amounts with this right; no right of that name stands
        // anywhere and no bit is free: the money colouring, which this version's form hides, asks for full control.
        Money = FullControl,
        // 007's outstanding survey (Utestående.SetPermissions) asks an order's item approval and its linked approval; no bit
        // is free: approving is the single right of an execute-type entity (Yes, as Execute), the linked one the right over all.
        ItemApprove = Yes,
        ItemApprove_Link = All,
        // 007's audit log query (frmQueryAuditDB) lets only this right choose another user than oneself: no bit is free, the
        // right over all (All).
        AuditLog = All,
        // 007's import check windows (frmFRImpKontroll) give their buttons the window's own right: none of their own.
        Inherit = NotSet,
        // 032's frmMacro asks the right to use the macros (DE_MACRO): no bit is free; using is the single right of an
        // execute-type entity (Yes, as Execute).
        USE = Yes,
        // The rights 007's payment screen (InngGiro2) asks for under other names: the Norwegian Lese/Endre/Administrere
        // are Read/Modify/Admin; ReadAccess, Owner, GrantedAll, RootAccess and ListAndPreview are Read, Own, All,
        // FullControl and View; SpecialAccess is the single right of an execute-type entity, Yes (as Execute).
        Lese = Read,
        Endre = Modify,
        Administrere = Admin,
        // 006's remittance window: a student's referral may be sent (and referrals printed) with the admin right
        Adminskrivbehörighet = Admin,
        ReadAccess = Read,
        Owner = Own,
        GrantedAll = All,
        RootAccess = FullControl,
        ListAndPreview = View,
        // 007's account setup (frmCfgAccLink) asks the right to write (WRITE) and the right to export outside the
        // program, the single right of an execute-type entity (Yes, as Execute): no bit is free.
        WriteAccess = WRITE,
        ExportOutsize = Yes,
        // 007's turnover history (frmOverfor) asks the right to make a SIE export: the export right (Export, Yes).
        SIE_export = Yes,
        // 007's turnover window (frmOmsetn) asks these rights by their letters (read, write, execute), read of one's
        // own (Own), input with write and delete, and the billing master licence search; no bit is free: the rights of
        // those names (SEARCH_MASTER_LICENSE the right over all).
        R = Read,
        W = WRITE,
        X = Yes,
        R_E_Own = Own,
        InputWriteAndDelete = WRITE | Delete,
        SEARCH_MASTER_LICENSE = All,
        SpecialAccess = Yes,
        // 056's main window locks and unlocks a patient's dental record with this right of the patient entity: its single
        // execute-type right (as SpecialAccess); no bit is free.
        Unlock = Yes,
        // 056's main window keeps the clipboard while it is inactive for the users with the right numbered 2 (Create) of
        // its own entity, under this name.
        No2 = Create,
        // 032's frmPivotReport lets a user create, delete and change the filter of a report with this right: create and
        // modify (WRITE).
        Stor = WRITE,
        // 018's health declaration ties its toolbox button to Use: the single right of an execute-type entity, Yes (as Execute).
        Use = Yes,
        // 032's frmExportedInvoiceHistory: the licence of an execute-type entity is its single right (Yes, as Allow); a batch
        // may be exported again or undone with the second-line right (Modify) or the second-line admin's (FullControl).
        Licensed = Yes,
        SecondLine = Modify,
        SecondLineAdmin = FullControl,
        // 032's BusinessUI asks Allow of the general, patient, bank OCR and business entities (showing a group or
        // button): the single right of an execute-type entity, Yes (as Use); EnterpriseUI asks AdvancedSettings of the
        // organisation's extra settings: changing settings, Modify (as KassakompisSettings).
        Allow = Yes,
        AdvancedSettings = Modify,
        // 007's BetAvt designer asks Insert: the right to create.
        Insert = Create,
        // As 056's frmOPUS.SetPermissions/Translate use it: New is the right to create.
        New = Create,
        // For callers (049 Application, 007 Notatblokk, 018, 055): updating is the Modify right.
        Update = Modify,
        // 006's frmCountyInvoicing asks SaveDataRow of the county journal before it invoices its rows: saving
        // (creating and changing) data rows, the WRITE right.
        SaveDataRow = WRITE,
        // 006's list screen (BookingModelAndPreblockListViewModel) asks UpdateAll / UpdateSubordinate of the prescription
        // lists: updating every list, or only the user's own; the scope rights All and Own (as ReadAll/ReadBusiness below).
        UpdateAll = All,
        UpdateSubordinate = Own,
        // 032's PatientUIBase (changing an SSN) and 055's SchedulerUI ask Change: the right to modify.
        Change = Modify,
        // 007's frmJrLinje asks FileCreate to attach a file to the journal entry (the right to create), and
        // Changeproperty/CanChangePrice (frmEndreJrBel) to change the price, price list and discount (the right to modify).
        FileCreate = Create,
        Changeproperty = Modify,
        CanChangePrice = Modify,
        // 007's clsAccounts/clsAccountItem ask licence-type entities for these rights the way UpgradeSupport asks its
        // licence entities for SKRIVE (every bit of the short is taken): the write right under other names.
        Kassajournal = WRITE,
        EconomyTypeBrilato = WRITE,
        // 007's UpgradeSupport asks for the write right under its Norwegian name.
        SKRIVE = WRITE,
        // 007's frmDigitalNorrador asks the cash-register companion's settings right: changing settings, Modify.
        KassakompisSettings = Modify,
        // Read by 006's DeviationStatisticsViewModel (exporting deviations): every bit of the short is taken, so the
        // right to run the export is the execute-type right, Yes (as Execute).
        Export = Yes,
        // 032's frmSearch reads the patient scopes under these names (009's OpusGlobal asks All/District/Own of the
        // same patient rights: all patients, the user's district, the user's own business); frmSearchSettings' buttons
        // ask ReadOnly (the Read right); a new patient's registration asks Register (the Create right).
        ReadAll = All,
        ReadDistrict = District,
        ReadBusiness = Own,
        ReadOnly = Read,
        Register = Create,
        // 032's frmBusiness asks Add of its add buttons: the right to create (Add above).
        // 032's ctrlOffice leaves its buttons without a right under Undefined (NotSet); frmEnterprise asks HasAccess,
        // the right to access.
        Undefined = NotSet,
        HasAccess = Permission_to_access,
        // 032's frmUserGroup ties its Permissions button to Select: the right to read.
        Select = Read,
        // 032's frmPriceGroup asks Full: full control.
        Full = FullControl,
        // 032's frmEmailSettings asks AddEdit of its save button and boxes: adding and editing, the WRITE right.
        AddEdit = WRITE,
        // 007's Avtrykk asks OpprettRediger (create/edit): the WRITE right; frmSelect's fetch button asks Browse: the
        // right to read; frmOmsetn2 asks SystemSetup of its setup entity: the Admin right; frmPasientStat leaves its
        // all-employees option without a right under Disabled (NotSet).
        OpprettRediger = WRITE,
        Browse = Read,
        SystemSetup = Admin,
        Disabled = NotSet,
        // 007's frmOpJour asks Apply of its OK button and ChkNewGraphics of its new-graphics box: changing the
        // options, the right to modify (every bit of the short is taken).
        Apply = Modify,
        ChkNewGraphics = Modify,
        // 055's frmScheduler: the right to send SMS/e-mail reminders, an executing right.
        SendAccess = Execute,
        // 032's PasswordControler asks these of the change-password dialog: ADD_EDIT (the user's own employee or
        // business) is AddEdit; ADD_EDIT_OR_REJECT (another's) adds the right to remove (reject) a password, Delete.
        ADD_EDIT = AddEdit,
        ADD_EDIT_OR_REJECT = AddEdit | Delete,
        // 032's ctrlPermissionEntity (a rights row: Read, Create, Modify, Delete, View and Yes boxes) names the first six
        // rights in capitals; ACCESS is its View box.
        READ = Read,
        CREATE = Create,
        MODIFY = Modify,
        DELETED = Delete,
        ACCESS = View,
        YES = Yes,
        // 032's frmUser asks ReadOnly (Read) where the chosen user is the user logged in and Locked of its new, delete
        // and list controls and of saving another user (its "all access"); frmUserSettings asks SaveUser of its
        // directory box: the rights of a read/full-control entity (UserGroup_R_FC), so full control.
        Locked = FullControl,
        SaveUser = FullControl,
        // 055's dialogPride leaves its provider help buttons without a right under NONE (None).
        NONE = None,
        // 007's frmSnomedToothHealthStatus asks ToolbarButton of the extended-statistics module (an Application_Yes entity):
        // its single right, Yes.
        ToolbarButton = Yes,
        // 055's UIScheduler.DeleteBooking asks DELETE (beside WRITE) of bookings: the Delete right.
        DELETE = Delete,
        // 007's frmPaymentView ties its settings button to EndreBrukerinstillinger ("change user settings") of the user
        // entity (Bruker): the right to modify, under its Norwegian name (as Endre).
        EndreBrukerinstillinger = Modify,
        // 007's frmRptTHD asks Page1 of Statistics and PasswordConfiguration (its child-2011 and lag-by-clinic tabs): a page's
        // single right, Yes (every bit of the short is taken).
        Page1 = Yes,
        // 056's archive list: its buttons' entities are seeded (070 OpusDBPredef) as yes-rights, the automatic recall as
        // own/all.
        // 056's main window ties Tools > Correction > Patient (deleting a patient) to this right.
        DeleteItem = Delete,
        // 056's main window asks this right of the address-protection log before a patient with code 6/7 opens: the right
        // to see protected addresses.
        LogInAddressProtectedPatient = View_Protected,
        InstallBySite = Yes,
        InstallByOwn = Own,
        Install = All,
        // 007's frm_StatusSok shows the protected-address box with VIEW_DETAILPROTECTEDADDRESS: View_Protected.
        VIEW_DETAILPROTECTEDADDRESS = View_Protected,
        // 055's frmBookingDuration ties its buttons to no permission check.
        ActionUndefined = NotSet,
        // 007's Journal: editing others' journal rows asks EditOthers (the All right, beyond one's own); Administrate is
        // Admin (as Administrere); the Elderix row menus' edit and journal-change rights are the right to modify.
        EditOthers = All,
        Administrate = Admin,
        ElderixDoEdit = Modify,
        ElderixDoChangeJournal = Modify,
        // 018's frmMunicipalityTypeSupport disables its select button with it when the user is not connected to the
        // chosen provider/clinic/organisation: a right no user holds; no bit is free, so every bit at once (HasAccess
        // asks all the requested bits).
        NoUserRight = ~NotSet
    }

    [Serializable]
    public enum LicenseType : int
    {
        Normal = 0,
        Userbin = 1,
        Superbin = 2
    }

    [Serializable]
    public enum OpusReportType
    {
        rptDefault = 0,
        rptInvoice = 1,
        rptNoticeCard = 2,
        rptDentalRecordLabel = 3,
        rptSign = 4,
        rptPrescription = 5,
        rptSIGatheredInvoice = 6,
        rptAppointmentCard = 7,
        rptSIInvoice = 8
    }

    public enum PivotDataSourceType
    {
        None = 0,
        DatabaseView = 1,
        ExternalDBFile = 2,
        // 067's PivotUserControl: the sources 070 registers with DataSourceType 1 run their CommandTSQL.
        TSQLQuery = DatabaseView
    }

    public enum PivotReportParameterType
    {
        None = 0,
        General = 1,
        // 067's PivotUserControl: ParamType 0 runs the query without parameters, 1 with the general ones.
        NoParams = None,
        InParams = General,
        // 032's frmPivotReport asks its report's dates (frmPivotGridParameters) for the general parameters under this name.
        Date = General
    }

    [Serializable]
    public struct RowStyle
    {
        public int VisiblePosition;
        public int ColumnWidth;
        public string HeaderText;
        public string DataField;
        public string Format;
        public float Width;
    }
}
