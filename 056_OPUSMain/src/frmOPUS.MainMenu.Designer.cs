using System;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : UI.General.frmBase
    {
        #region Windows Form Designer generated code
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.mainMenu1 = new System.Windows.Forms.MenuStrip();
            this.menuFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSelectEmployee = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuUpdate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCloseOpenWindows = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuLogOut = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRegCard = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHealthDeclaration1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentalRecord1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppointmentBook1 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuExitOpus = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItem3 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuArchive = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuNewCard = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSelectPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuToday = new System.Windows.Forms.ToolStripMenuItem();
            this.menuAccounting = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCashCardPayment = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInvoicing = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCompletedTreatmentInvoicing = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPlannedTreatmentInvoicing = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCountyInvoicing = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInvoicePayment = new System.Windows.Forms.ToolStripMenuItem();
            this.menuAutomaticEntryOfPayments = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReadFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuShowReports = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCredicare = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSveaFinans = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPayzmart = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPayEx = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRivr = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuTurnoverSurvey = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparatorMunicipalityTypeSupport = new System.Windows.Forms.ToolStripSeparator();
            this.mnuMunicipalityTypeSupport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPaymentSurvey = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPaymentSurvey2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPayableSurvey = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientBalanceReport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpusEconomy = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuClaimFK_FK65Plus_Patient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReconciliation = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReprintReconciliation = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuInitialBalance = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCalculator = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHCP = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInitialComp2008 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInitialComp2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInitialComp1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPartialInvoice = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStartTreatmentPeriod = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTreatmentPeriodTVR2008 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTreatmentPeriod = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTreatmentPeriod2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandSjukra = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFKRecord = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFKRecord65 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentalCareContract2008list = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFKTVR2008List = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDanmark = new System.Windows.Forms.ToolStripMenuItem();
            this.menuPrint = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPrescription = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuE_prescription = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCreateEprescription = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuViewEPrescriptionHistory = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEreceptNorwayStartPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEreceptNorwayStartInbox = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEreceptNorwayPresInUse = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEreceptNorwayStopPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuLakarIntASV6 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExaminationForm = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExaminationFormSv3 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExaminationFormSv3Shm = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCostEstimate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentalRecord2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInsuranceSettlement = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPersDataActPrOut = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSocialSecurityClaim = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTrygdeKassen = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStonadBidrag = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuYrkesskade = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl08 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl09 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl13 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl14 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl15 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl16 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl17 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl18 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl19 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl20 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl21 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSkjemaTandbhdl22 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRegningTandbhl = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRegningKjeveOrt = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor08 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor09 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor13 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor14 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor15 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor16 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor17 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor18 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor19 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor20 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor21 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSamleregningTrygdekontor22 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuNSBClaim = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuLabInstruction = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppointmentCard = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuNewPrint = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuBatchPrint = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEmptyHealthDeclaration = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPrintoutLabels = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppointmentBook2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInvoices = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator7 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuPrintScreen = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuIcelandSickFormsAndCertificates = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandInjuryCertificate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandChangeOfApprovedApplication = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandInquiriesToSjukra = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandConfirmationOfJawProsthesisSurgery = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandReimbursementOfDentalCosts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandReimbursementOfOrthodonticCosts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandParticipationInDentalCosts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandRegistrationInCustomerRegister = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandAdditionalRegistrationInRegister = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIcelandAgreementBetweenSjukraAndUser = new System.Windows.Forms.ToolStripMenuItem();
            this.menuPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRecallData = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSendSMS1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppointments = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientWaitingList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuImpressionTrays = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuLastCheckUps = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuNotes = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHealthDeclaration2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeletedPeriodonticsCharts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTextRecord = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientLockDentalRecord = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.menuReports = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuArchiveList = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWatchList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWatchListAll = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuAbsenteeAppmnts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCancelledAppmnts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWatchListWaitingList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuQCS = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPlannedTreatment = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWaitingListStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator8 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuDRStatistic = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientLoyalty = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOralHealth = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSNOMED = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppointmentStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPivotReports = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeviationStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuChildrenDentalCareStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPerioStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator9 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuSubscription = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuChildrensDentalCare = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRecieptsInvoices = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRefEpi = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTannlegevakt = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuActivityEventLog = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAuthorizationAssignment = new System.Windows.Forms.ToolStripMenuItem();
            this.menuEmailList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEmailSent = new System.Windows.Forms.ToolStripMenuItem();
            this.menuSMSList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSent = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRecieved = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEdifactListeKvittering = new System.Windows.Forms.ToolStripMenuItem();
            this.hELFOApplikasjonskvitteringerToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTannlegevakten = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEconomicSchedularStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientCategoryStatistics = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuChildAllowanceReport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTools = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAutomaticRecall = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSendSMS2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWordProcessor = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpusMessenger = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAccountingSoftware = new System.Windows.Forms.ToolStripMenuItem();
            this.menuCorrection = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDigitalImaging = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCtakt = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDenTool = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentiGroup2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAnnouncement = new System.Windows.Forms.ToolStripMenuItem();
            this.menuImport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientData1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPopulationRegister = new System.Windows.Forms.ToolStripMenuItem();
            this.menuExport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientData2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentiGroup1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDatabaseConnections = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuServiceFunctions = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAuthoritySystem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuUserManager = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuUserGroupManager = new System.Windows.Forms.ToolStripMenuItem();
            this.userPKILoginListToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator10 = new System.Windows.Forms.ToolStripSeparator();
            this.menuOptAllEmployees = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPredefinedRecordTexts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEditTemplates = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPredefinedMacros = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPricelist = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuListOfPriceLists = new System.Windows.Forms.ToolStripMenuItem();
            this.menuOptAllEmployeesAppointmentbook = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPlannerAll = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResources = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPreblock = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPredefinedBookings = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppointmentBookTexts = new System.Windows.Forms.ToolStripMenuItem();
            this.recallSettingsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuBookingModelList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPreblockModelList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuBookingCategory = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuNhnforkeregSettings = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTreatmentList = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHourlyRates = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSocialSecurityClaimRate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentalRecordSettings = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientCategories = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDiscountGroups = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPatientMedicines = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPrescriptionLists = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportTexts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHealthID = new System.Windows.Forms.ToolStripMenuItem();
            this.galbemexSamhandlingLinkToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSchools = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRegisterCardFK = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRegisterCardFK65 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuActivityAuditing = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAllProvInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuBusinessPassword = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMaterials = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDBManager = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuLicense = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExternalServicesDatabase = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuArrivalRegister = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDistrict = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSectraPacs = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAccessionNumber = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRadiographicExamType = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRadiographicLocation = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSFM = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSFMEnterprisePortal = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSFMHealthcarePortal = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator14 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuSfmSync = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator15 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuSfmResetPin = new System.Windows.Forms.ToolStripMenuItem();
            this.menuOptActiveEmployee = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuActiveOrgInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuActiveCompanyInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.menuOptActiveEmployeeAppointmentbook = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPlannerOwn = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPlannerEmployee = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSchema = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRecallSettingsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuActiveProvInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentalRecordSetup = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPreDefDentalContract = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPrescriptionListsOwn = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPrintoutTextsPerBusiness = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSMSInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSMSSetting = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSMSMultipleAppointments = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPaymentTerms = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuArchiveSetup = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStatus2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEmployeePassword = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAccountingSoftware1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEmailSettings = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExternalServicesThisProvider = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuArrivalRegister2 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuThisWorkstation = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGeneral = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOptAppointmentBook = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDigtalImgSoftw = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAccountingSoftw = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPaymentTerminal = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSignatureDevice = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPrinterSetup = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuChangeLanguage = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGradientGUI = new System.Windows.Forms.ToolStripMenuItem();
            this.menuOptActiveOffice = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOfficeManager = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOptionsThisCompany = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTreatmentGroups = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDentalRecordTexts = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAppmtsRecallSetup2 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExternalServicesBusiness = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuBusinessDimensions = new System.Windows.Forms.ToolStripMenuItem();
            this.menuOptActiveEnterprise = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuActiveEnterpriseTreatmentGroups = new System.Windows.Forms.ToolStripMenuItem();
            this.menuPassword = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGlbBusinessPassword1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGlbBusinessPassword3 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGlbBusinessPassword4 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuALVENIA = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAlveniaStatusSearch = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAlveniaPatientStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAlveniaTreatmentGroups = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAlveniaNewEmployee = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWindow = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCascade = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTileHorizon = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTileVertical = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuArrangeIcons = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparatorWindows = new System.Windows.Forms.ToolStripSeparator();
            this.menuInternal = new System.Windows.Forms.ToolStripMenuItem();
            this.LicenseProfile = new System.Windows.Forms.ToolStripMenuItem();
            this.menuHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuContents = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSearch2 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator11 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuOpusDentalOnline = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTechnicalSupportOnline = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRemoteHelpBeyondTrust = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInfoChannel = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator12 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuFBDOnline = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator13 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.menuOpusWeb = new System.Windows.Forms.ToolStripMenuItem();
            this.menuSFM = new System.Windows.Forms.ToolStripMenuItem();
            this.contextMenu1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.cmdNBHealth = new System.Windows.Forms.Button();
            this.lblCave = new OPUS.UI.General.OpusLabel();
            this.cmdNBRecall = new System.Windows.Forms.Button();
            this.cmdNBExamination = new System.Windows.Forms.Button();
            this.cmdNBBW = new System.Windows.Forms.Button();
            this.cmdNBOPG = new System.Windows.Forms.Button();
            this.cmdNBXRay = new System.Windows.Forms.Button();
            this.cmdNBDeceased = new System.Windows.Forms.Button();
            this.cmdNBStatus = new System.Windows.Forms.Button();
            this.cmdNBCust = new System.Windows.Forms.Button();
            this.cmdNBNote = new System.Windows.Forms.Button();
            this.cmdNBTextRecord = new System.Windows.Forms.Button();
            this.cmdNBAnaesthesiaWanted = new System.Windows.Forms.Button();
            this.cmdFKPatientInfo = new OPUS.UI.General.OpusButton();
            this.cmdPediatric = new OPUS.UI.General.OpusButton();
            this.cmdNoToOfferedCare = new System.Windows.Forms.Button();
            this.cmdTHInsurance = new System.Windows.Forms.Button();
            this.cmdHelfoInfo = new OPUS.UI.General.OpusButton();
            this.cmdBusiness = new System.Windows.Forms.Button();
            this.cboEmployee = new System.Windows.Forms.ComboBox();
            this.mnuBusiness = new System.Windows.Forms.ContextMenu();
            this._cmdHealth = new OPUS.UI.General.OpusButton();
            this._cmdPatient = new OPUS.UI.General.OpusButton();
            this._cmdRecord = new OPUS.UI.General.OpusButton();
            this._cmdAppointmentBook = new OPUS.UI.General.OpusButton();
            this._cmdArchive = new OPUS.UI.General.OpusButton();
            this._cmdTodays = new OPUS.UI.General.OpusButton();
            this._cmdRecall = new OPUS.UI.General.OpusButton();
            this._cmdAppointments = new OPUS.UI.General.OpusButton();
            this._cmdCash = new OPUS.UI.General.OpusButton();
            this._cmdInvoice = new OPUS.UI.General.OpusButton();
            this._cmdEconomy = new OPUS.UI.General.OpusButton();
            this._cmdPayment = new OPUS.UI.General.OpusButton();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this._cmdUpdate = new OPUS.UI.General.OpusButton();
            this._cmdCard = new OPUS.UI.General.OpusButton();
            this._cmdALVENIAStatus = new OPUS.UI.General.OpusButton();
            this._cmdALVENIASearch = new OPUS.UI.General.OpusButton();
            this._cmdSFMNotifications = new OPUS.UI.General.OpusButton();
            this._cmdFMNotifications = new OPUS.UI.General.OpusButton();
            this._cmdMessageCentral = new OPUS.UI.General.OpusButton();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.lblPatient = new System.Windows.Forms.Label();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.statusStrip2 = new System.Windows.Forms.StatusStrip();
            this.lblActiveDB = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblActiveUser = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblActiveTeam = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblActiveOffice = new System.Windows.Forms.ToolStripStatusLabel();
            this.cmdCloseForm = new System.Windows.Forms.Button();
            this.cmdRestoreForm = new System.Windows.Forms.Button();
            this.cmnuClose = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.closeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.restoreDownToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.maximizeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.toolStripButton1 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton2 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton3 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton4 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton5 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton6 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton7 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton8 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton9 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton10 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton11 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton12 = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonP2P = new System.Windows.Forms.ToolStripButton();
            this.toolStripComboBox1 = new System.Windows.Forms.ToolStripComboBox();
            this.toolStripButton13 = new System.Windows.Forms.ToolStripButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.mainMenu1.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.statusStrip2.SuspendLayout();
            this.cmnuClose.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();

            // mainMenu1
            this.mainMenu1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuFile,
            this.menuItem1,
            this.menuArchive,
            this.menuAccounting,
            this.menuPrint,
            this.menuPatient,
            this.menuReports,
            this.mnuTools,
            this.mnuALVENIA,
            this.menuWindow,
            this.menuInternal,
            this.menuHelp,
            this.menuOpusWeb,
            this.menuSFM});
            this.mainMenu1.Location = new System.Drawing.Point(0, 0);
            this.mainMenu1.MdiWindowListItem = this.menuWindow;
            this.mainMenu1.Name = "mainMenu1";
            this.mainMenu1.ShowItemToolTips = true;
            this.mainMenu1.Size = new System.Drawing.Size(1016, 24);
            this.mainMenu1.TabIndex = 0;
            // menuFile
            this.menuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectEmployee,
            this.mnuUpdate,
            this.mnuCloseOpenWindows,
            this.mnuLogOut,
            this.mnuRegCard,
            this.mnuHealthDeclaration1,
            this.mnuDentalRecord1,
            this.mnuAppointmentBook1,
            this.toolStripSeparator2,
            this.mnuExitOpus});
            this.menuFile.Name = "menuFile";
            this.menuFile.Size = new System.Drawing.Size(37, 20);
            this.menuFile.Text = "File";
            this.menuFile.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);
            // mnuSelectEmployee
            this.mnuSelectEmployee.Name = "mnuSelectEmployee";
            this.mnuSelectEmployee.ShortcutKeys = System.Windows.Forms.Keys.F3;
            this.mnuSelectEmployee.Size = new System.Drawing.Size(216, 22);
            this.mnuSelectEmployee.Text = "Select user";
            this.mnuSelectEmployee.Click += new System.EventHandler(this.mnuSelectEmployee_Click);
            // mnuUpdate
            this.mnuUpdate.Name = "mnuUpdate";
            this.mnuUpdate.ShortcutKeys = System.Windows.Forms.Keys.F5;
            this.mnuUpdate.Size = new System.Drawing.Size(216, 22);
            this.mnuUpdate.Text = "Update";
            this.mnuUpdate.Click += new System.EventHandler(this.mnuUpdate_Click);
            // mnuCloseOpenWindows
            this.mnuCloseOpenWindows.Name = "mnuCloseOpenWindows";
            this.mnuCloseOpenWindows.ShortcutKeys = System.Windows.Forms.Keys.F11;
            this.mnuCloseOpenWindows.Size = new System.Drawing.Size(216, 22);
            this.mnuCloseOpenWindows.Text = "Close open windows";
            this.mnuCloseOpenWindows.Click += new System.EventHandler(this.mnuCloseOpenWindows_Click);
            // mnuLogOut
            this.mnuLogOut.Name = "mnuLogOut";
            this.mnuLogOut.ShortcutKeys = System.Windows.Forms.Keys.F12;
            this.mnuLogOut.Size = new System.Drawing.Size(216, 22);
            this.mnuLogOut.Text = "Log Out";
            this.mnuLogOut.Click += new System.EventHandler(this.mnuLogout_Click);
            // mnuRegCard
            this.mnuRegCard.Name = "mnuRegCard";
            this.mnuRegCard.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.P | System.Windows.Forms.Keys.Control)));
            this.mnuRegCard.Size = new System.Drawing.Size(216, 22);
            this.mnuRegCard.Text = "Reg. Card";
            this.mnuRegCard.Click += new System.EventHandler(this.mnuRegCard_Click);
            // mnuHealthDeclaration1
            this.mnuHealthDeclaration1.Name = "mnuHealthDeclaration1";
            this.mnuHealthDeclaration1.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.H | System.Windows.Forms.Keys.Control)));
            this.mnuHealthDeclaration1.Size = new System.Drawing.Size(216, 22);
            this.mnuHealthDeclaration1.Text = "Health Declaration";
            this.mnuHealthDeclaration1.Click += new System.EventHandler(this.mnuHealthDeclaration1_Click);
            // mnuDentalRecord1
            this.mnuDentalRecord1.Name = "mnuDentalRecord1";
            this.mnuDentalRecord1.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.J | System.Windows.Forms.Keys.Control)));
            this.mnuDentalRecord1.Size = new System.Drawing.Size(216, 22);
            this.mnuDentalRecord1.Text = "Dental Record";
            this.mnuDentalRecord1.Click += new System.EventHandler(this.mnuDentalRecord1_Click);
            // mnuAppointmentBook1
            this.mnuAppointmentBook1.Name = "mnuAppointmentBook1";
            this.mnuAppointmentBook1.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.T | System.Windows.Forms.Keys.Control)));
            this.mnuAppointmentBook1.Size = new System.Drawing.Size(216, 22);
            this.mnuAppointmentBook1.Text = "Appointment Book";
            this.mnuAppointmentBook1.Click += new System.EventHandler(this.mnuAppointmentBook1_Click);
            // toolStripSeparator2
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(213, 6);
            // mnuExitOpus
            this.mnuExitOpus.Name = "mnuExitOpus";
            this.mnuExitOpus.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.F4 | System.Windows.Forms.Keys.Alt)));
            this.mnuExitOpus.Size = new System.Drawing.Size(216, 22);
            this.mnuExitOpus.Text = "Exit Opus";
            this.mnuExitOpus.Click += new System.EventHandler(this.mnuExitOpus_Click);
            // menuItem1
            this.menuItem1.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItem2,
            this.menuItem3});
            this.menuItem1.Name = "menuItem1";
            this.menuItem1.Size = new System.Drawing.Size(54, 20);
            this.menuItem1.Text = "&Klinikk";
            this.menuItem1.Visible = false;
            // menuItem2
            this.menuItem2.Name = "menuItem2";
            this.menuItem2.Size = new System.Drawing.Size(170, 22);
            this.menuItem2.Text = "&Velg annen klinikk";
            this.menuItem2.Visible = false;
            // menuItem3
            this.menuItem3.Name = "menuItem3";
            this.menuItem3.Size = new System.Drawing.Size(170, 22);
            this.menuItem3.Text = "&Statussøk";
            this.menuItem3.Visible = false;
            // menuArchive
            this.menuArchive.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuNewCard,
            this.mnuSelectPatient,
            this.mnuToday});
            this.menuArchive.Name = "menuArchive";
            this.menuArchive.Size = new System.Drawing.Size(59, 20);
            this.menuArchive.Text = "Archive";
            this.menuArchive.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);
            // mnuNewCard
            this.mnuNewCard.Name = "mnuNewCard";
            this.mnuNewCard.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.N | System.Windows.Forms.Keys.Control)));
            this.mnuNewCard.Size = new System.Drawing.Size(202, 22);
            this.mnuNewCard.Text = "New Card";
            this.mnuNewCard.Click += new System.EventHandler(this.mnuNewCard_Click);
            // mnuSelectPatient
            this.mnuSelectPatient.Name = "mnuSelectPatient";
            this.mnuSelectPatient.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.A | System.Windows.Forms.Keys.Control)));
            this.mnuSelectPatient.Size = new System.Drawing.Size(202, 22);
            this.mnuSelectPatient.Text = "Select Patient";
            this.mnuSelectPatient.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // mnuToday
            this.mnuToday.Name = "mnuToday";
            this.mnuToday.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.D | System.Windows.Forms.Keys.Control)));
            this.mnuToday.Size = new System.Drawing.Size(202, 22);
            this.mnuToday.Text = "Today\'s patients";
            this.mnuToday.Click += new System.EventHandler(this.mnuToday_Click);
            // menuAccounting
            this.menuAccounting.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuCashCardPayment,
            this.mnuInvoicing,
            this.mnuCompletedTreatmentInvoicing,
            this.mnuPlannedTreatmentInvoicing,
            this.mnuCountyInvoicing,
            this.mnuInvoicePayment,
            this.menuAutomaticEntryOfPayments,
            this.toolStripSeparator5,
            this.mnuTurnoverSurvey,
            this.mnuPaymentSurvey,
            this.mnuPaymentSurvey2,
            this.mnuPayableSurvey,
            this.mnuPatientBalanceReport,
            this.toolStripSeparatorMunicipalityTypeSupport,
            this.mnuMunicipalityTypeSupport,
            this.mnuOpusEconomy,
            this.mnuClaimFK_FK65Plus_Patient,
            this.mnuReconciliation,
            this.mnuReprintReconciliation,
            this.toolStripSeparator6,
            this.mnuInitialBalance,
            this.mnuCalculator,
            this.mnuHCP,
            this.mnuPartialInvoice,
            this.mnuStartTreatmentPeriod,
            this.mnuTreatmentPeriod2,
            this.mnuIcelandSjukra,
            this.mnuFKRecord,
            this.mnuFKRecord65,
            this.mnuDentalCareContract2008list,
            this.mnuFKTVR2008List,
            this.mnuDanmark});
            this.menuAccounting.Name = "menuAccounting";
            this.menuAccounting.Size = new System.Drawing.Size(81, 20);
            this.menuAccounting.Text = "Accounting";
            this.menuAccounting.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);
            // mnuCashCardPayment
            this.mnuCashCardPayment.Name = "mnuCashCardPayment";
            this.mnuCashCardPayment.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.K | System.Windows.Forms.Keys.Control)));
            this.mnuCashCardPayment.Size = new System.Drawing.Size(248, 22);
            this.mnuCashCardPayment.Text = "Cash/Card Payment";
            this.mnuCashCardPayment.Click += new System.EventHandler(this.mnuCashCardPayment_Click);
            // mnuInvoicing
            this.mnuInvoicing.Name = "mnuInvoicing";
            this.mnuInvoicing.Size = new System.Drawing.Size(248, 22);
            this.mnuInvoicing.Text = "Invoicing";
            this.mnuInvoicing.Visible = false;
            // mnuCompletedTreatmentInvoicing
            this.mnuCompletedTreatmentInvoicing.Name = "mnuCompletedTreatmentInvoicing";
            this.mnuCompletedTreatmentInvoicing.Size = new System.Drawing.Size(248, 22);
            this.mnuCompletedTreatmentInvoicing.Text = "Completed Treatment Invoicing";
            this.mnuCompletedTreatmentInvoicing.Click += new System.EventHandler(this._cmdInvoice_Click);
            // mnuPlannedTreatmentInvoicing
            this.mnuPlannedTreatmentInvoicing.Name = "mnuPlannedTreatmentInvoicing";
            this.mnuPlannedTreatmentInvoicing.Size = new System.Drawing.Size(248, 22);
            this.mnuPlannedTreatmentInvoicing.Text = "Planned Treatment Invoicing";
            this.mnuPlannedTreatmentInvoicing.Click += new System.EventHandler(this.mnuPlannedTreatmentInvoicing_Click);
            // mnuCountyInvoicing
            this.mnuCountyInvoicing.Name = "mnuCountyInvoicing";
            this.mnuCountyInvoicing.Size = new System.Drawing.Size(248, 22);
            this.mnuCountyInvoicing.Text = "Automatfakturering av landsting";
            this.mnuCountyInvoicing.Click += new System.EventHandler(this.mnuCountyInvoicing_Click);
            // mnuInvoicePayment
            this.mnuInvoicePayment.Name = "mnuInvoicePayment";
            this.mnuInvoicePayment.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.B | System.Windows.Forms.Keys.Control)));
            this.mnuInvoicePayment.Size = new System.Drawing.Size(248, 22);
            this.mnuInvoicePayment.Text = "Pay&ment";
            this.mnuInvoicePayment.Click += new System.EventHandler(this.mnuInvoicePayment_Click_1);
            // menuAutomaticEntryOfPayments
            this.menuAutomaticEntryOfPayments.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuReadFile,
            this.mnuShowReports,
            this.mnuCredicare,
            this.mnuSveaFinans,
            this.mnuPayzmart,
            this.mnuPayEx,
            this.mnuRivr});
            this.menuAutomaticEntryOfPayments.Name = "menuAutomaticEntryOfPayments";
            this.menuAutomaticEntryOfPayments.Size = new System.Drawing.Size(248, 22);
            this.menuAutomaticEntryOfPayments.Text = "Automatic entry of payments";
            this.menuAutomaticEntryOfPayments.Visible = false;
            this.menuAutomaticEntryOfPayments.DropDownOpening += new System.EventHandler(this.menuAutomaticEntryOfPayments_DropDownOpening);
            // mnuReadFile
            this.mnuReadFile.Name = "mnuReadFile";
            this.mnuReadFile.Size = new System.Drawing.Size(143, 22);
            this.mnuReadFile.Text = "Read file";
            this.mnuReadFile.Click += new System.EventHandler(this.mnuReadFile_Click);
            // mnuShowReports
            this.mnuShowReports.Name = "mnuShowReports";
            this.mnuShowReports.Size = new System.Drawing.Size(143, 22);
            this.mnuShowReports.Text = "Show reports";
            this.mnuShowReports.Click += new System.EventHandler(this.mnuShowReports_Click);
            // mnuCredicare
            this.mnuCredicare.Name = "mnuCredicare";
            this.mnuCredicare.Size = new System.Drawing.Size(143, 22);
            this.mnuCredicare.Text = "Credicare";
            this.mnuCredicare.Visible = false;
            this.mnuCredicare.Click += new System.EventHandler(this.mnuCredicare_Click);
            // mnuSveaFinans
            this.mnuSveaFinans.Name = "mnuSveaFinans";
            this.mnuSveaFinans.Size = new System.Drawing.Size(143, 22);
            this.mnuSveaFinans.Text = "Svea Finans";
            this.mnuSveaFinans.Visible = false;
            this.mnuSveaFinans.Click += new System.EventHandler(this.mnuSveaFinans_Click);
            // mnuPayzmart
            this.mnuPayzmart.Name = "mnuPayzmart";
            this.mnuPayzmart.Size = new System.Drawing.Size(143, 22);
            this.mnuPayzmart.Text = "Payzmart";
            this.mnuPayzmart.Visible = false;
            this.mnuPayzmart.Click += new System.EventHandler(this.mnuPayzmart_Click);
            // mnuPayEx
            this.mnuPayEx.Name = "mnuPayEx";
            this.mnuPayEx.Size = new System.Drawing.Size(143, 22);
            this.mnuPayEx.Text = "PayEx";
            this.mnuPayEx.Visible = false;
            this.mnuPayEx.Click += new System.EventHandler(this.mnuPayEx_Click);
            // mnuRivr
            this.mnuRivr.Name = "mnuRivr";
            this.mnuRivr.Size = new System.Drawing.Size(143, 22);
            this.mnuRivr.Text = "Rivr";
            this.mnuRivr.Visible = false;
            this.mnuRivr.Click += new System.EventHandler(this.mnuRivr_Click);
            // toolStripSeparator5
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(245, 6);
            // mnuTurnoverSurvey
            this.mnuTurnoverSurvey.Name = "mnuTurnoverSurvey";
            this.mnuTurnoverSurvey.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.O | System.Windows.Forms.Keys.Control)));
            this.mnuTurnoverSurvey.Size = new System.Drawing.Size(248, 22);
            this.mnuTurnoverSurvey.Text = "Turnover Survey";
            this.mnuTurnoverSurvey.Click += new System.EventHandler(this.mnuTurnoverSurvay_Click);
            // toolStripSeparatorMunicipalityTypeSupport
            this.toolStripSeparatorMunicipalityTypeSupport.Name = "toolStripSeparatorMunicipalityTypeSupport";
            this.toolStripSeparatorMunicipalityTypeSupport.Size = new System.Drawing.Size(245, 6);
            // mnuMunicipalityTypeSupport
            this.mnuMunicipalityTypeSupport.Name = "mnuMunicipalityTypeSupport";
            this.mnuMunicipalityTypeSupport.Size = new System.Drawing.Size(248, 22);
            this.mnuMunicipalityTypeSupport.Text = "Municipality Type Support";
            this.mnuMunicipalityTypeSupport.Click += new System.EventHandler(this.mnuMunicipalityTypeSupport_Click);
            // mnuPaymentSurvey
            this.mnuPaymentSurvey.Name = "mnuPaymentSurvey";
            this.mnuPaymentSurvey.Size = new System.Drawing.Size(248, 22);
            this.mnuPaymentSurvey.Text = "Payment Survey";
            this.mnuPaymentSurvey.Visible = false;
            this.mnuPaymentSurvey.Click += new System.EventHandler(this.mnuPaymentSurvey_Click);
            // mnuPaymentSurvey2
            this.mnuPaymentSurvey2.Name = "mnuPaymentSurvey2";
            this.mnuPaymentSurvey2.Size = new System.Drawing.Size(248, 22);
            this.mnuPaymentSurvey2.Text = "Turnover Survey 2";
            this.mnuPaymentSurvey2.Click += new System.EventHandler(this.mnuTurnoverSurvey2_Click);
            // mnuPayableSurvey
            this.mnuPayableSurvey.Name = "mnuPayableSurvey";
            this.mnuPayableSurvey.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.R | System.Windows.Forms.Keys.Control)));
            this.mnuPayableSurvey.Size = new System.Drawing.Size(248, 22);
            this.mnuPayableSurvey.Text = "Payable Survey";
            this.mnuPayableSurvey.Click += new System.EventHandler(this.mnuPayableSurvey_Click);
            // mnuPatientBalanceReport
            this.mnuPatientBalanceReport.Name = "mnuPatientBalanceReport";
            this.mnuPatientBalanceReport.Size = new System.Drawing.Size(248, 22);
            this.mnuPatientBalanceReport.Text = "Patient Balance Report";
            // mnuOpusEconomy
            this.mnuOpusEconomy.Name = "mnuOpusEconomy";
            this.mnuOpusEconomy.Size = new System.Drawing.Size(248, 22);
            this.mnuOpusEconomy.Text = "OpusEconomy";
            this.mnuOpusEconomy.Visible = false;
            this.mnuOpusEconomy.Click += new System.EventHandler(this.mnuOpusEconomy_Click);
            // mnuClaimFK_FK65Plus_Patient
            this.mnuClaimFK_FK65Plus_Patient.Name = "mnuClaimFK_FK65Plus_Patient";
            this.mnuClaimFK_FK65Plus_Patient.Size = new System.Drawing.Size(248, 22);
            this.mnuClaimFK_FK65Plus_Patient.Text = "ClaimFK_FK65Plus_Patient";
            this.mnuClaimFK_FK65Plus_Patient.Visible = false;
            this.mnuClaimFK_FK65Plus_Patient.Click += new System.EventHandler(this.mnuClaimFK_FK65Plus_Patient_Click);
            // mnuReconciliation
            this.mnuReconciliation.Name = "mnuReconciliation";
            this.mnuReconciliation.Size = new System.Drawing.Size(248, 22);
            this.mnuReconciliation.Text = "Reconciliation";
            this.mnuReconciliation.Visible = false;
            this.mnuReconciliation.Click += new System.EventHandler(this.mnuReconciliation_Click);
            // mnuReprintReconciliation
            this.mnuReprintReconciliation.Name = "mnuReprintReconciliation";
            this.mnuReprintReconciliation.Size = new System.Drawing.Size(248, 22);
            this.mnuReprintReconciliation.Text = "Reprint reconciliation";
            this.mnuReprintReconciliation.Visible = false;
            this.mnuReprintReconciliation.Click += new System.EventHandler(this.mnuReprintReconciliation_Click);
            // toolStripSeparator6
            this.toolStripSeparator6.Name = "toolStripSeparator6";
            this.toolStripSeparator6.Size = new System.Drawing.Size(245, 6);
            // mnuInitialBalance
            this.mnuInitialBalance.Name = "mnuInitialBalance";
            this.mnuInitialBalance.Size = new System.Drawing.Size(248, 22);
            this.mnuInitialBalance.Text = "Initial Balance";
            this.mnuInitialBalance.Click += new System.EventHandler(this.menuInitialBalance_Click);
            // mnuCalculator
            this.mnuCalculator.Name = "mnuCalculator";
            this.mnuCalculator.Size = new System.Drawing.Size(248, 22);
            this.mnuCalculator.Text = "Calculator";
            this.mnuCalculator.Click += new System.EventHandler(this.mnuCalculator_Click);
            // mnuHCP
            this.mnuHCP.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuInitialComp2008,
            this.mnuInitialComp2,
            this.mnuInitialComp1});
            this.mnuHCP.Name = "mnuHCP";
            this.mnuHCP.Size = new System.Drawing.Size(248, 22);
            this.mnuHCP.Text = "Initial \'högkostnadsskydd\'";
            this.mnuHCP.Visible = false;
            // mnuInitialComp2008
            this.mnuInitialComp2008.Name = "mnuInitialComp2008";
            this.mnuInitialComp2008.Size = new System.Drawing.Size(238, 22);
            this.mnuInitialComp2008.Text = "Initial \'högkostnadsskydd 2008\'";
            this.mnuInitialComp2008.Visible = false;
            this.mnuInitialComp2008.Click += new System.EventHandler(this.mnuInitialComp2008_Click);
            // mnuInitialComp2
            this.mnuInitialComp2.Name = "mnuInitialComp2";
            this.mnuInitialComp2.Size = new System.Drawing.Size(238, 22);
            this.mnuInitialComp2.Text = "Initial \'högkostnadsskydd 65+\'";
            this.mnuInitialComp2.Visible = false;
            this.mnuInitialComp2.Click += new System.EventHandler(this.mnuInitialComp2_Click);
            // mnuInitialComp1
            this.mnuInitialComp1.Name = "mnuInitialComp1";
            this.mnuInitialComp1.Size = new System.Drawing.Size(238, 22);
            this.mnuInitialComp1.Text = "Initial \'Karens\' Amount";
            this.mnuInitialComp1.Visible = false;
            this.mnuInitialComp1.Click += new System.EventHandler(this.mnuInitialComp1_Click);
            // mnuPartialInvoice
            this.mnuPartialInvoice.Name = "mnuPartialInvoice";
            this.mnuPartialInvoice.Size = new System.Drawing.Size(248, 22);
            this.mnuPartialInvoice.Text = "Partial Invoice Sent";
            this.mnuPartialInvoice.Visible = false;
            this.mnuPartialInvoice.Click += new System.EventHandler(this.mnuPartialInvoice_Click);
            // mnuStartTreatmentPeriod
            this.mnuStartTreatmentPeriod.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuTreatmentPeriodTVR2008,
            this.mnuTreatmentPeriod});
            this.mnuStartTreatmentPeriod.Name = "mnuStartTreatmentPeriod";
            this.mnuStartTreatmentPeriod.Size = new System.Drawing.Size(248, 22);
            this.mnuStartTreatmentPeriod.Text = "Start ersättningsperiod";
            // mnuTreatmentPeriodTVR2008
            this.mnuTreatmentPeriodTVR2008.Name = "mnuTreatmentPeriodTVR2008";
            this.mnuTreatmentPeriodTVR2008.Size = new System.Drawing.Size(238, 22);
            this.mnuTreatmentPeriodTVR2008.Text = "Start av ersättningsperiod  2008";
            this.mnuTreatmentPeriodTVR2008.Visible = false;
            this.mnuTreatmentPeriodTVR2008.Click += new System.EventHandler(this.mnuTreatmentPeriodTVR2008_Click);
            // mnuTreatmentPeriod
            this.mnuTreatmentPeriod.Name = "mnuTreatmentPeriod";
            this.mnuTreatmentPeriod.Size = new System.Drawing.Size(238, 22);
            this.mnuTreatmentPeriod.Text = "Treatment Period Start Date";
            this.mnuTreatmentPeriod.Visible = false;
            this.mnuTreatmentPeriod.Click += new System.EventHandler(this.mnuTreatmentPeriod_Click);
            // mnuTreatmentPeriod2
            this.mnuTreatmentPeriod2.Name = "mnuTreatmentPeriod2";
            this.mnuTreatmentPeriod2.Size = new System.Drawing.Size(248, 22);
            this.mnuTreatmentPeriod2.Text = "Treatment period start";
            this.mnuTreatmentPeriod2.Visible = false;
            this.mnuTreatmentPeriod2.Click += new System.EventHandler(this.mnuTreatmentPeriod2_Click);
            // mnuIcelandSjukra
            this.mnuIcelandSjukra.Name = "mnuIcelandSjukra";
            this.mnuIcelandSjukra.Size = new System.Drawing.Size(248, 22);
            this.mnuIcelandSjukra.Text = "Greiðslur frá Sjúkratryggingum";
            this.mnuIcelandSjukra.Visible = false;
            this.mnuIcelandSjukra.Click += new System.EventHandler(this.mnuIcelandSjukra_Click);
            // mnuFKRecord
            this.mnuFKRecord.Name = "mnuFKRecord";
            this.mnuFKRecord.Size = new System.Drawing.Size(248, 22);
            this.mnuFKRecord.Text = "\'FK\' Record";
            this.mnuFKRecord.Visible = false;
            this.mnuFKRecord.Click += new System.EventHandler(this.mnuFKRecord_Click);
            // mnuFKRecord65
            this.mnuFKRecord65.Name = "mnuFKRecord65";
            this.mnuFKRecord65.Size = new System.Drawing.Size(248, 22);
            this.mnuFKRecord65.Text = "\'FK\' Record 65+";
            this.mnuFKRecord65.Visible = false;
            this.mnuFKRecord65.Click += new System.EventHandler(this.mnuFKRecord65_Click);
            // mnuDentalCareContract2008list
            this.mnuDentalCareContract2008list.Name = "mnuDentalCareContract2008list";
            this.mnuDentalCareContract2008list.Size = new System.Drawing.Size(248, 22);
            this.mnuDentalCareContract2008list.Text = "FK Abonnemang Skicka/Ta emot";
            this.mnuDentalCareContract2008list.Visible = false;
            this.mnuDentalCareContract2008list.Click += new System.EventHandler(this.OpenDentalCareContract2008List);
            // mnuFKTVR2008List
            this.mnuFKTVR2008List.Name = "mnuFKTVR2008List";
            this.mnuFKTVR2008List.Size = new System.Drawing.Size(248, 22);
            this.mnuFKTVR2008List.Text = "FK Skicka/Ta emot";
            this.mnuFKTVR2008List.Visible = false;
            this.mnuFKTVR2008List.Click += new System.EventHandler(this.mnuFKTVR2008List_Click);
            // mnuDanmark
            this.mnuDanmark.Name = "mnuDanmark";
            this.mnuDanmark.Size = new System.Drawing.Size(248, 22);
            this.mnuDanmark.Text = "&Danmark";
            this.mnuDanmark.Visible = false;
            this.mnuDanmark.Click += new System.EventHandler(this.mnuDanmark_Click);
            // menuPrint
            this.menuPrint.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuPrescription,
            this.mnuE_prescription,
            this.mnuLakarIntASV6,
            this.mnuExaminationForm,
            this.mnuCostEstimate,
            this.mnuDentalRecord2,
            this.mnuInsuranceSettlement,
            this.mnuPersDataActPrOut,
            this.mnuSocialSecurityClaim,
            this.mnuTrygdeKassen,
            this.mnuNSBClaim,
            this.mnuLabInstruction,
            this.mnuAppointmentCard,
            this.mnuEmptyHealthDeclaration,
            this.mnuPrintoutLabels,
            this.mnuAppointmentBook2,
            this.mnuInvoices,
            this.toolStripSeparator7,
            this.mnuPrintScreen,
            this.toolStripSeparator3,
            this.mnuIcelandSickFormsAndCertificates});
            this.menuPrint.Name = "menuPrint";
            this.menuPrint.Size = new System.Drawing.Size(44, 20);
            this.menuPrint.Text = "Print";
            this.menuPrint.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);
            // mnuPrescription
            this.mnuPrescription.Name = "mnuPrescription";
            this.mnuPrescription.Size = new System.Drawing.Size(215, 22);
            this.mnuPrescription.Text = "Prescription";
            this.mnuPrescription.Click += new System.EventHandler(this.mnuPrescription_Click);
            // mnuE_prescription
            this.mnuE_prescription.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuCreateEprescription,
            this.mnuViewEPrescriptionHistory,
            this.mnuEreceptNorwayStartPatient,
            this.mnuEreceptNorwayStartInbox,
            this.mnuEreceptNorwayPresInUse,
            this.mnuEreceptNorwayStopPatient});
            this.mnuE_prescription.Name = "mnuE_prescription";
            this.mnuE_prescription.Size = new System.Drawing.Size(215, 22);
            this.mnuE_prescription.Text = "E-recept";
            this.mnuE_prescription.Visible = false;
            // mnuCreateEprescription
            this.mnuCreateEprescription.Name = "mnuCreateEprescription";
            this.mnuCreateEprescription.Size = new System.Drawing.Size(138, 22);
            this.mnuCreateEprescription.Text = "Print new";
            this.mnuCreateEprescription.Click += new System.EventHandler(this.mnuCreateEprescription_Click);
            // mnuViewEPrescriptionHistory
            this.mnuViewEPrescriptionHistory.Name = "mnuViewEPrescriptionHistory";
            this.mnuViewEPrescriptionHistory.Size = new System.Drawing.Size(138, 22);
            this.mnuViewEPrescriptionHistory.Text = "View history";
            this.mnuViewEPrescriptionHistory.Click += new System.EventHandler(this.mnuViewEPrescriptionHistory_Click);
            // mnuEreceptNorwayStartPatient
            this.mnuEreceptNorwayStartPatient.Name = "mnuEreceptNorwayStartPatient";
            this.mnuEreceptNorwayStartPatient.Size = new System.Drawing.Size(138, 22);
            this.mnuEreceptNorwayStartPatient.Text = "Start Patient";
            this.mnuEreceptNorwayStartPatient.Visible = false;
            this.mnuEreceptNorwayStartPatient.Click += new System.EventHandler(this.mnuEreceptNorwayStartPatient_Click);
            // mnuEreceptNorwayStartInbox
            this.mnuEreceptNorwayStartInbox.Name = "mnuEreceptNorwayStartInbox";
            this.mnuEreceptNorwayStartInbox.Size = new System.Drawing.Size(138, 22);
            this.mnuEreceptNorwayStartInbox.Text = "Start Inbox";
            this.mnuEreceptNorwayStartInbox.Visible = false;
            this.mnuEreceptNorwayStartInbox.Click += new System.EventHandler(this.mnuEreceptNorwayStartInbox_Click);
            // mnuEreceptNorwayPresInUse
            this.mnuEreceptNorwayPresInUse.Name = "mnuEreceptNorwayPresInUse";
            this.mnuEreceptNorwayPresInUse.Size = new System.Drawing.Size(138, 22);
            this.mnuEreceptNorwayPresInUse.Text = "Pres. In Use";
            this.mnuEreceptNorwayPresInUse.Visible = false;
            this.mnuEreceptNorwayPresInUse.Click += new System.EventHandler(this.mnuEreceptNorwayPresInUse_Click);
            // mnuEreceptNorwayStopPatient
            this.mnuEreceptNorwayStopPatient.Name = "mnuEreceptNorwayStopPatient";
            this.mnuEreceptNorwayStopPatient.Size = new System.Drawing.Size(138, 22);
            this.mnuEreceptNorwayStopPatient.Text = "Close FM";
            this.mnuEreceptNorwayStopPatient.Visible = false;
            this.mnuEreceptNorwayStopPatient.Click += new System.EventHandler(this.mnuEreceptNorwayStopPatient_Click);
            // mnuLakarIntASV6
            this.mnuLakarIntASV6.Name = "mnuLakarIntASV6";
            this.mnuLakarIntASV6.Size = new System.Drawing.Size(215, 22);
            this.mnuLakarIntASV6.Text = "Läkarintyg A (SV 6)";
            this.mnuLakarIntASV6.Visible = false;
            this.mnuLakarIntASV6.Click += new System.EventHandler(this.mnuLakarIntASV6_Click);
            // mnuExaminationForm
            this.mnuExaminationForm.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuExaminationFormSv3,
            this.mnuExaminationFormSv3Shm});
            this.mnuExaminationForm.Name = "mnuExaminationForm";
            this.mnuExaminationForm.Size = new System.Drawing.Size(215, 22);
            this.mnuExaminationForm.Text = "Undersökningsordination";
            // mnuExaminationFormSv3
            this.mnuExaminationFormSv3.Name = "mnuExaminationFormSv3";
            this.mnuExaminationFormSv3.Size = new System.Drawing.Size(122, 22);
            this.mnuExaminationFormSv3.Text = "SV 3";
            this.mnuExaminationFormSv3.Click += new System.EventHandler(this.mnuExaminationFormSv3_Click);
            // mnuExaminationFormSv3Shm
            this.mnuExaminationFormSv3Shm.Name = "mnuExaminationFormSv3Shm";
            this.mnuExaminationFormSv3Shm.Size = new System.Drawing.Size(122, 22);
            this.mnuExaminationFormSv3Shm.Text = "SV 3SHM";
            this.mnuExaminationFormSv3Shm.Click += new System.EventHandler(this.mnuExaminationFormSv3Shm_Click);
            // mnuCostEstimate
            this.mnuCostEstimate.Name = "mnuCostEstimate";
            this.mnuCostEstimate.Size = new System.Drawing.Size(215, 22);
            this.mnuCostEstimate.Text = "Cost Estimate";
            this.mnuCostEstimate.Click += new System.EventHandler(this.mnuCostEstimate_Click);
            // mnuDentalRecord2
            this.mnuDentalRecord2.Name = "mnuDentalRecord2";
            this.mnuDentalRecord2.Size = new System.Drawing.Size(215, 22);
            this.mnuDentalRecord2.Text = "Dental Record";
            this.mnuDentalRecord2.Click += new System.EventHandler(this.mnuDentalRecord2_Click);
            // mnuInsuranceSettlement
            this.mnuInsuranceSettlement.Name = "mnuInsuranceSettlement";
            this.mnuInsuranceSettlement.Size = new System.Drawing.Size(215, 22);
            this.mnuInsuranceSettlement.Text = "Insurance Settlement";
            this.mnuInsuranceSettlement.Visible = false;
            // mnuPersDataActPrOut
            this.mnuPersDataActPrOut.Name = "mnuPersDataActPrOut";
            this.mnuPersDataActPrOut.Size = new System.Drawing.Size(215, 22);
            this.mnuPersDataActPrOut.Text = "Personal Data Act-printout";
            this.mnuPersDataActPrOut.Visible = false;
            this.mnuPersDataActPrOut.Click += new System.EventHandler(this.mnuPersDataActPrOut_Click);
            // mnuSocialSecurityClaim
            this.mnuSocialSecurityClaim.Name = "mnuSocialSecurityClaim";
            this.mnuSocialSecurityClaim.Size = new System.Drawing.Size(215, 22);
            this.mnuSocialSecurityClaim.Text = "Social Security Claim";
            this.mnuSocialSecurityClaim.Visible = false;
            this.InitializeComponentPart2();
            this.InitializeComponentPart3();
            this.InitializeComponentPart4();
        }

        #endregion
    }
}
