// Members of frmOPUS that the other pieces call: the constructor, InitializeComponentPart3 (the menus and controls that InitializeComponent creates but no designer
// piece sets up), the status texts Translate sets, UpdateDynamicPermissions, and the command-line switches.
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        // Status texts set by Translate (frmOPUS.Translate.cs) and read by the status fields (SetOfficeFooter ...).
        private string _resAll;
        private string _resNone;
        private string _resOffice;
        private string _resUser;
        private string _resNSBInformation;

        /// <summary>
        /// The main window: builds the menus, registers itself as the application's main form, sets the session's FK service
        /// version (the newest, whose _V8 web methods every FK switch carries), creates the Norwegian e-prescription
        /// controller, attaches its handlers to the OpusGlobal events and delegates they are named for and to its own
        /// e-prescription events, and sets permissions and texts.
        /// </summary>
        /// <param name="args">The program's command line (see ReadCommandLine).</param>
        public frmOPUS(string[] args)
        {
            InitializeComponent();

            // Every handler and delegate below is attached to the one shared OpusGlobal instance,
            // which also gets this form as the application's main form, so for the session the
            // main window's methods are what OpusGlobal calls when other parts raise these events
            // or invoke these delegates.
            _objGlobal = OpusGlobal.Instance();
            _objGlobal.App.MainForm = this;
            _objGlobal.SetFKServiceVersion(OPUS.BusinessLogic.Enums.FKServiceVersion.VersionFKInterface2b_8);
            // The Norwegian e-prescription controller is built once per main window, over the
            // prescription-module proxy adapter, and kept in _ePrescriptionController.
            _ePrescriptionController = new OPUS.BusinessLogic.Controllers.EprescriptionController(new Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter());

            // The command-line switches are read before any OpusGlobal handler is attached and
            // before the window is shown, so IsSieExportScheduled and ElderixCommnandFromV8Allowed
            // already hold their final values when the wiring below and later code read them.
            ReadCommandLine(args);

            // Events are joined with +=, so other subscribers keep running alongside the main
            // window; the Del... and UserMessage_... members further down are assigned with =,
            // which replaces any delegate set earlier, so only the main window answers those
            // requests.
            _objGlobal.ActiveComputerRefreshed += OpusGlobal_ActiveComputerRefreshed;
            _objGlobal.ActiveEnterpriseRefreshed += OpusGlobal_ActiveEnterpriseRefreshed;
            _objGlobal.ActiveRoomRefreshed += OpusGlobal_ActiveRoomRefreshed;
            _objGlobal.ActiveTeamChanged += OpusGlobal_ActiveTeamChanged;
            _objGlobal.ActiveTeamRefreshed += OpusGlobal_ActiveTeamRefreshed;
            _objGlobal.CustomerHasInvoiceRefreshed += OpusGlobal_CustomerHasInvoiceRefreshed;
            _objGlobal.EnterprisesRefreshed += OpusGlobal_EnterprisesRefreshed;
            _objGlobal.FKCheckPatient += OpusGlobal_FKCheckPatient;
            _objGlobal.OKToChangeActiveEmployee += OpusGlobal_OKToChangeActiveEmployee;
            _objGlobal.OKToChangeActiveCustomer += OpusGlobal_OkToChangeActiveCustomer;
            _objGlobal.OfficesRefreshed += OpusGlobal_OfficesRefreshed;
            _objGlobal.PatientAppointmentsRefreshed += OpusGlobal_PatientAppointmentsRefreshed;
            _objGlobal.PatientBWDateRefreshed += OpusGlobal_PatientBWDateRefreshed;
            _objGlobal.PatientExaminationDateRefreshed += OpusGlobal_PatientExaminationDateRefreshed;
            _objGlobal.PatientOPGDateRefreshed += OpusGlobal_PatientOPGDateRefreshed;
            _objGlobal.PatientXRayDateRefreshed += OpusGlobal_PatientXRayDateRefreshed;
            _objGlobal.TeamsRefreshed += OpusGlobal_TeamsRefreshed;
            _objGlobal.DelCheckNecessaryFKParameters = OpusGlobal_CheckNecessaryFKParameters;
            _objGlobal.UserMessage_ShowError = OpusGlobal_UserMessage_ShowError;
            _objGlobal.UserMessage_ShowInformation = OpusGlobal_UserMessage_ShowInformation;
            _objGlobal.UserMessage_ShowWarning = OpusGlobal_UserMessage_ShowWarning;
            _objGlobal.UserMessage_ShowQuestion = OpusGlobal_UserMessage_ShowQuestion;
            _objGlobal.UserMessage_ShowQuestionCancel = OpusGlobal_UserMessage_ShowQuestionCancel;
            _objGlobal.UserMessage_ShowWarningQuestion = OpusGlobal_UserMessage_ShowWarningQuestion;
            _objGlobal.UserMessage_ShowWarningQuestionCancel = OpusGlobal_UserMessage_ShowWarningQuestionCancel;
            _objGlobal.EmergencyLogin = OpusGlobal_EmergencyLogin;
            _objGlobal.EmergencyLoginReason = OpusGlobal_EmergencyLoginReason;
            _objGlobal.UpdatePatientExaminationDate = OpusGlobal_UpdatePatientExaminationDate;
            _objGlobal.UpdatePatientBWDate = OpusGlobal_UpdatePatientBWDate;
            _objGlobal.UpdatePatientOPGDate = OpusGlobal_UpdatePatientOPGDate;
            _objGlobal.UpdatePatientXRayDate = OpusGlobal_UpdatePatientXRayDate;
            _objGlobal.DelOpenAddEmployeeWindow = OpusGlobal_OpenAddEmployeeWindow;
            _objGlobal.DelOpenCustomerSearch = OpusGlobal_OpenSearch;
            _objGlobal.DelOpenNatRegSearch = OpusGlobal_OpenNatRegSearch;
            _objGlobal.DelCheckOpenWindow = OpusGlobal_CheckOpenWindow;
            _objGlobal.DelOpenCustomerHistory = OpusGlobal_OpenCustomerHistory;
            _objGlobal.DelOpenSendSMS = OpusGlobal_OpenSMS;
            // The send list is shown modally over the main window, and the using block disposes it
            // as soon as the dialog returns.
            _objGlobal.DelOpenSMSSendList = (sender, dsSMS, smsType) =>
            {
                using (var sendList = new OPUS.UI.Main.frmSMSSendList(dsSMS, smsType)) sendList.ShowDialog(this);
            };
            _objGlobal.DelOpenSEFKPatient = OpusGlobal_OpenSEFKPatient;
            _objGlobal.DelOpenSePaymentSpecificationByID = OpusGlobal_OpenSEPaymentSpecification;
            _objGlobal.DelOpenSePaymentSpecificationByGUID = OpusGlobal_OpenSEPaymentSpecificationByGUID;
            _objGlobal.DelOpenBookRecall = OpusGlobal_OpenBookRecall;
            _objGlobal.DelOpenAnnouncementSearch = OpusGlobal_OpenAnnouncementSearch;
            _objGlobal.DelCreateBooking = OpusGlobal_CreateBooking;
            // The audit delegate goes through ClassicServiceObject, so the first audit record
            // creates the classic Service and starts its audit even if no classic screen has been
            // opened yet; the enum fields of the arguments are cast to int for the call.
            _objGlobal.DelAuditAddRecord = (sender, e) => ClassicServiceObject.AuditAddRecord(e.EmployeeID, e.BusinessID, e.PatientID, (int)e.TableID,
                e.RecordID, e.CodeID, (int)e.TypeID, (int)e.EventID, (int)e.SeverityID, e.Comment, e.SetSessionID);
            // OpenActor is an event rather than a delegate slot, so the card opener is added to
            // its handlers instead of replacing them.
            _objGlobal.OpenActor += OpusGlobal_OpenCustomerFormByID;
            _objGlobal.ActiveEmployeeNotLinkedToBusiness += OpusGlobal_ActiveEmployeeNotLinkedToBusiness;
            // Both the many-businesses and the many-teams events run the same handler.
            _objGlobal.ActiveEmployeeLinkedToManyBusinesses += OpusGlobal_ActiveEmployeeLinkedToManyTeamsBusinesses;
            _objGlobal.ActiveEmployeeLinkedToManyTeams += OpusGlobal_ActiveEmployeeLinkedToManyTeamsBusinesses;
            _objGlobal.CheckEmployeePassword = OpusGlobal_CheckEmployeePassword;
            _objGlobal.CheckBusinessPassword = OpusGlobal_CheckBusinessPassword;
            _objGlobal.CheckActiveUserPassword = OpusGlobal_CheckActiveUserPassword;
            _objGlobal.AddressProtectionLogin = OpusGlobal_AddressProtectionLogin;
            _objGlobal.DelOpenScheduler = OpusGlobal_OpenScheduler;
            _objGlobal.PatientRecallRefreshed += OpusGlobal_PatientRecallRefreshed;
            _objGlobal.HandleOpenPredefinedRecordTextsShowDialog += OpenPredefinedRecordTextsShowDialog;
            _objGlobal.DelOpenTVR2008 = OpusGlobal_OpenTVR2008;
            _objGlobal.DelValidateRequest = OpusGlobal_ValidateRequest;
            _objGlobal.DelOpenSeTVR2008List = OpusGlobal_OpenSeTVR2008List;
            _objGlobal.DelOpenSeTVR2008Conditions = OpusGlobal_OpenSeTVR2008Conditions;
            _objGlobal.DelOpenCertificateList = OpusGlobal_OpenCertificateList;
            _objGlobal.DelOpenCertificate = OpusGlobal_OpenCertificate;
            _objGlobal.DelOpenSeTVR2008ToothPosition = OpusGlobal_OpenSeTVR2008ToothPosition;
            _objGlobal.DelOpenSeDentalCareContract = OpusGlobal_OpenSeDentalCareContract;
            _objGlobal.DelOpenRecallUpdate = OpusGlobal_OpenRecallUpdate;
            _objGlobal.DelOpenHealth = OpusGlobal_OpenHealth;
            // The arguments are cast to OpenSjukraApplicationEventArgs; any other type throws
            // InvalidCastException, which is not caught here, and the application window is shown
            // modally and disposed when it closes.
            _objGlobal.DelOpenSjukraApplication = (sender, e) =>
            {
                var args = (OPUS.BusinessLogic.EventArg.OpenSjukraApplicationEventArgs)e;
                using (var window = new OPUS.UI.Dental.frmSjukraApplication(args.ApplicationType, args.ApplicationId, args.JournalIds))
                    window.ShowDialog(this);
            };
            _objGlobal.DelOpenInfoChannel = OpusGlobal_OpenInfoChannel;
            _objGlobal.DelOpenFileManagement = OpusGlobal_OpenFileManagement;
            _objGlobal.DelOpenFileManagementAttachment = OpusGlobal_OpenFileManagementSpecificFile;
            _objGlobal.DelAddFileManagement = OpusGlobal_AddFileManagement;
            // Each call returns a new frmFileManagement that has not been shown; showing and
            // disposing it is left to the caller.
            _objGlobal.DelFileViewer = () => new OPUS.UI.Dental.frmFileManagement();
            _objGlobal.DelOpenTreatmentPlan = OpusGlobal_OpenTreatmentPlan;
            _objGlobal.DelInsertDentalRecord = InsertDentalRecord;
            _objGlobal.DelInsertDentalRecords = InsertDentalRecords;
            _objGlobal.DelElderixMinimizeToTaskBar = ElderixMinimizeToTaskBar;
            _objGlobal.DelDeSelectPatient = DeselectPatient;
            _objGlobal.ActiveOfficeChanged += OpusGlobal_ActiveOfficeChanged;
            _objGlobal.ActiveOfficeRefreshed += OpusGlobal_ActiveOfficeRefreshed;
            _objGlobal.ActiveUserRefreshed += OpusGlobal_ActiveUserRefreshed;
            _objGlobal.ActiveBusinessRefreshed += OpusGlobal_ActiveBusinessRefreshed;
            _objGlobal.ActiveBusinessChanged += OpusGlobal_ActiveBusinessChanged;
            _objGlobal.ActiveEmployeeChanged += OpusGlobal_ActiveEmployeeChanged;
            _objGlobal.BusinessesRefreshed += OpusGlobal_BusinessesRefreshed;
            _objGlobal.EmployeesRefreshed += OpusGlobal_EmployeesRefreshed;
            _objGlobal.ActiveCustomerChanged += OpusGlobal_ActiveCustomerChanged;
            _objGlobal.ActiveCustomerRefreshed += OpusGlobal_ActivePatientRefreshed;
            _objGlobal.ActiveUserChanged += OpusGlobal_ActiveUserChanged;
            _objGlobal.ActiveEmployeeRefreshed += OpusGlobal_ActiveEmployeeRefreshed;
            _objGlobal.CustomerHasWaitingList += OpusGlobal_CustomerHasWaitingList;
            _objGlobal.DelLockPatient = OpusGlobal_LockPatient;
            _objGlobal.DelUnLockPatient = OpusGlobal_UnLockPatient;
            _objGlobal.DelOpenCustomerWaitingList = OpusGlobal_OpenWaitingListPatient;
            _objGlobal.DelOpenPivotReportWindow = OpusGlobal_OpenPivotReport;
            _objGlobal.DelGetSfmController = OpusGlobal_GetSfmController;
            _objGlobal.DelSFMActivate = SFMActivate;
            _objGlobal.DelSFMActivatePatient = SFMActivatePatient;
            _objGlobal.DelStartSFM = OpusGlobal_StartSFM;
            // The SFM login request ignores its sender and arguments and simply runs SFMLogin.
            _objGlobal.DelLoginSFM = (sender, e) => SFMLogin();
            _objGlobal.DelSFMRegisterCave = OpusGlobal_SFMRegisterCave;
            // The lambda writes the colour carried by the arguments straight into the SFM
            // notifications button's text colour.
            _objGlobal.DelSFMNotificationColor = (sender, e) => _cmdSFMNotifications.ForeColor = e.Color;
            _objGlobal.DelCloseFM = CloseFM;
            _objGlobal.DelStartEPrescriptionNorway = (sender, e) => StartEPrescriptionNorway();
            _objGlobal.DelStartFKInfoWaitAnimation = StartFKInfoWaitAnimation;
            _objGlobal.DelOpenCustomerRegCard = OpusGlobal_OpenCustomerRegCard;
            _objGlobal.DelOpenTabsEmployee = OpusGlobal_OpenTabsEmployee;
            _objGlobal.DelCommunicationDocument = (sender, e) =>
                OPUS.UI.Main.Communication.UICommunication.PrintCommunicationDocument(e.TemplateFormat, e.TemplateType, e.TemplateSettings, e.Content);
            // Actor ID 0 opens an empty card for a new patient, prefilled with the given social
            // security data; going through DisplayPatientCard means its e-prescription handlers
            // are joined before it is shown as an MDI child.
            _objGlobal.DelRegPatWithSsn = (ssn, ssnNo, hasDNumber, hasTestNumber) =>
                DisplayPatientCard(new OPUS.UI.Main.PatientUIBase(0, true, true, ssn, ssnNo, hasDNumber, hasTestNumber));
            // Unlike the registration delegate above, this opens the card of an existing actor
            // with the social security data and the remark info passed in.
            _objGlobal.DelUpdatePatientFromKITHXmal = (actorID, ssn, ssnNo, remInfo) =>
                DisplayPatientCard(new OPUS.UI.Main.PatientUIBase(actorID, true, true, ssn, ssnNo, remInfo));
            // The main window's own frmBase e-prescription events get the same two handlers as the
            // patient and user cards, so its own user, provider and patient changes update the
            // module and restart polling too.
            JoinEPrescriptionNorway(this);

            // The toolbar, handlers and selectors are wired only after all OpusGlobal members are
            // set, and SetPermissions and Translate run last, so the status texts and menu
            // permissions are set on a fully wired window.
            WireToolBar();
            WireHandlers();
            // Closing the main window runs StopTimers through its FormClosed event.
            this.FormClosed += new FormClosedEventHandler(this.StopTimers);
            WireSelectors();
            SetPermissions();
            Translate();
        }

        /// <summary>
        /// Reads the switches of the command line: "/SieExportScheduled" (a scheduled SIE export run) sets
        /// IsSieExportScheduled, "/ElderixCommandFromV8Allowed" (commands from the V8 economy program) sets
        /// ElderixCommnandFromV8Allowed. A switch may start with '/' or '-'; case is ignored.
        /// </summary>
        private void ReadCommandLine(string[] args)
        {
            // With a null array no switch is read and both flags keep their previous values.
            if (args == null) return;
            foreach (string arg in args)
            {
                // TrimStart removes every leading '/' and '-', so "/SieExportScheduled",
                // "-SieExportScheduled" and "--/SieExportScheduled" all become
                // "SieExportScheduled"; a bare name without any prefix matches as well.
                string name = arg.TrimStart('/', '-');
                // The ordinal case-insensitive compare makes "/sieexportscheduled" match; any
                // argument matching neither name is skipped without error.
                if (string.Equals(name, "SieExportScheduled", StringComparison.OrdinalIgnoreCase))
                    IsSieExportScheduled = true;
                else if (string.Equals(name, "ElderixCommandFromV8Allowed", StringComparison.OrdinalIgnoreCase))
                    ElderixCommnandFromV8Allowed = true;
            }
        }

        /// <summary>
        /// Joins the main window's Norwegian e-prescription handlers to a window's frmBase events: a changed user's info
        /// (032's user and provider cards on save, the main window's own) is written to the prescription module, and a
        /// changed active user, provider or patient (032's user and patient cards, the main window's own) restarts the
        /// FM polling.
        /// </summary>
        private T JoinEPrescriptionNorway<T>(T screen) where T : OPUS.UI.General.frmBase
        {
            // The handlers are added with +=, and the screen is returned so a caller can join and
            // use a new window in one expression.
            screen.EprescriptionNorwayUserInfoChanged += EprescriptionNorwayUpdateUserInfo;
            screen.EprescriptionNorwayPollingInfoChanged += EprescriptionNorwayStartPollingNotOpenFM;
            return screen;
        }

        /// <summary>
        /// Sets the permissions of the menu items that change with the active business (called by SetPermissions and
        /// when the active business changes): the permission provider applies the active user's rights again.
        /// </summary>
        private void UpdateDynamicPermissions()
        {
            permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// The menus and controls that InitializeComponent creates and adds to the main menu but that no designer piece
        /// sets up: the options menus of the active provider, this workstation, the active office and enterprise,
        /// ALVENIA, Window, Internal, Help, OpusWeb and SFM, and the note buttons of the patient bar.
        /// </summary>
        private void InitializeComponentPart3()
        {
            // menuOptActiveEmployee
            this.menuOptActiveEmployeeAppointmentbook.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuPlannerOwn, this.mnuPlannerEmployee, this.mnuSchema, this.mnuRecallSettingsToolStripMenuItem });
            SetUp(this.menuOptActiveEmployeeAppointmentbook, "menuOptActiveEmployeeAppointmentbook", "Appointment book");
            SetUp(this.mnuPlannerOwn, "mnuPlannerOwn", "Planner");
            SetUp(this.mnuPlannerEmployee, "mnuPlannerEmployee", "Planner - provider");
            SetUp(this.mnuSchema, "mnuSchema", "Schema");
            SetUp(this.mnuRecallSettingsToolStripMenuItem, "mnuRecallSettingsToolStripMenuItem", "Recall settings");
            this.mnuRecallSettingsToolStripMenuItem.Click += new EventHandler(this.mnuRecallSettingsToolStripMenuItem_Click);
            this.menuOptActiveEmployee.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuActiveProvInfo, this.menuOptActiveEmployeeAppointmentbook, this.mnuDentalRecordSetup, this.mnuPreDefDentalContract,
            this.mnuPrescriptionListsOwn, this.mnuPrintoutTextsPerBusiness, this.mnuSMSInfo, this.mnuSMSSetting, this.mnuSMSMultipleAppointments,
            this.mnuPaymentTerms, this.mnuArchiveSetup, this.mnuStatus2, this.mnuEmployeePassword, this.mnuAccountingSoftware1,
            this.mnuEmailSettings, this.mnuExternalServicesThisProvider, this.mnuArrivalRegister2 });
            SetUp(this.menuOptActiveEmployee, "menuOptActiveEmployee", "Options - Active provider");
            SetUp(this.mnuActiveProvInfo, "mnuActiveProvInfo", "Provider info");
            this.mnuActiveProvInfo.Click += new EventHandler(this.mnuActiveProvInfo_Click);
            SetUp(this.mnuDentalRecordSetup, "mnuDentalRecordSetup", "Dental record");
            this.mnuDentalRecordSetup.Click += new EventHandler(this.mnuDentalRecordSetup_Click);
            SetUp(this.mnuPreDefDentalContract, "mnuPreDefDentalContract", "Predefined dental contracts");
            this.mnuPreDefDentalContract.Click += new EventHandler(this.mnuPreDefDentalContract_Click);
            SetUp(this.mnuPrescriptionListsOwn, "mnuPrescriptionListsOwn", "Prescription lists");
            SetUp(this.mnuPrintoutTextsPerBusiness, "mnuPrintoutTextsPerBusiness", "Printout texts");
            this.mnuPrintoutTextsPerBusiness.Click += new EventHandler(this.mnuPrintoutTextsPerBusiness_Click);
            SetUp(this.mnuSMSInfo, "mnuSMSInfo", "SMS information");
            this.mnuSMSInfo.Click += new EventHandler(this.mnuSMSInfo_Click);
            SetUp(this.mnuSMSSetting, "mnuSMSSetting", "SMS settings");
            this.mnuSMSSetting.Click += new EventHandler(this.mnuSMSSetting_Click);
            SetUp(this.mnuSMSMultipleAppointments, "mnuSMSMultipleAppointments", "SMS for multiple appointments");
            SetUp(this.mnuPaymentTerms, "mnuPaymentTerms", "Payment terms");
            this.mnuPaymentTerms.Click += new EventHandler(this.mnuPaymentTerms_Click);
            SetUp(this.mnuArchiveSetup, "mnuArchiveSetup", "Archive");
            this.mnuArchiveSetup.Click += new EventHandler(this.mnuArchiveSetup_Click);
            SetUp(this.mnuStatus2, "mnuStatus2", "Status");
            SetUp(this.mnuEmployeePassword, "mnuEmployeePassword", "Password");
            this.mnuEmployeePassword.Click += new EventHandler(this.mnuEmployeePassword_Click);
            SetUp(this.mnuAccountingSoftware1, "mnuAccountingSoftware1", "Accounting software");
            SetUp(this.mnuEmailSettings, "mnuEmailSettings", "E-mail settings");
            this.mnuEmailSettings.Click += new EventHandler(this.mnuEmailSettings_Click);
            SetUp(this.mnuExternalServicesThisProvider, "mnuExternalServicesThisProvider", "External services");
            this.mnuExternalServicesThisProvider.Click += new EventHandler(this.mnuExternalServicesThisProvider_Click);
            SetUp(this.mnuArrivalRegister2, "mnuArrivalRegister2", "Arrival register");
            this.mnuArrivalRegister2.Click += new EventHandler(this.mnuArrivalRegister2_Click);

            // menuThisWorkstation
            this.menuThisWorkstation.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuGeneral, this.mnuOptAppointmentBook, this.mnuDigtalImgSoftw, this.mnuAccountingSoftw, this.mnuPaymentTerminal,
            this.mnuSignatureDevice, this.mnuPrinterSetup, this.mnuChangeLanguage, this.mnuGradientGUI });
            SetUp(this.menuThisWorkstation, "menuThisWorkstation", "Options - This workstation");
            SetUp(this.mnuGeneral, "mnuGeneral", "General");
            this.mnuGeneral.Click += new EventHandler(this.mnuGeneral_Click);
            SetUp(this.mnuOptAppointmentBook, "mnuOptAppointmentBook", "Appointment book");
            this.mnuOptAppointmentBook.Click += new EventHandler(this.mnuOptAppointmentBook_Click);
            SetUp(this.mnuDigtalImgSoftw, "mnuDigtalImgSoftw", "Digital imaging software");
            this.mnuDigtalImgSoftw.Click += new EventHandler(this.mnuDigtalImgSoftw_Click);
            SetUp(this.mnuAccountingSoftw, "mnuAccountingSoftw", "Accounting software");
            this.mnuAccountingSoftw.Click += new EventHandler(this.mnuAccountingSoftw_Click);
            SetUp(this.mnuPaymentTerminal, "mnuPaymentTerminal", "Payment terminal");
            this.mnuPaymentTerminal.Click += new EventHandler(this.mnuPaymentTerminal_Click);
            SetUp(this.mnuSignatureDevice, "mnuSignatureDevice", "Signature device");
            SetUp(this.mnuPrinterSetup, "mnuPrinterSetup", "Printer setup");
            this.mnuPrinterSetup.Click += new EventHandler(this.mnuPrinterSetup_Click);
            SetUp(this.mnuChangeLanguage, "mnuChangeLanguage", "Language");
            SetUp(this.mnuGradientGUI, "mnuGradientGUI", "Gradient");

            // menuOptActiveOffice
            this.menuOptActiveOffice.DropDownItems.AddRange(new ToolStripItem[] { this.mnuActiveOrgInfo, this.mnuOfficeManager });
            SetUp(this.menuOptActiveOffice, "menuOptActiveOffice", "Options - Active office");
            SetUp(this.mnuActiveOrgInfo, "mnuActiveOrgInfo", "Office info");
            SetUp(this.mnuOfficeManager, "mnuOfficeManager", "Offices");

            // menuOptActiveEnterprise
            this.menuPassword.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuGlbBusinessPassword1, this.mnuGlbBusinessPassword3, this.mnuGlbBusinessPassword4 });
            SetUp(this.menuPassword, "menuPassword", "Password");
            SetUp(this.mnuGlbBusinessPassword1, "mnuGlbBusinessPassword1", "Password 1");
            SetUp(this.mnuGlbBusinessPassword3, "mnuGlbBusinessPassword3", "Password 3");
            SetUp(this.mnuGlbBusinessPassword4, "mnuGlbBusinessPassword4", "Password 4");
            this.mnuGlbBusinessPassword1.Click += new EventHandler(this.mnuGlbBusinessPassword1_Click);
            this.mnuGlbBusinessPassword3.Click += new EventHandler(this.mnuGlbBusinessPassword3_Click);
            this.mnuGlbBusinessPassword4.Click += new EventHandler(this.mnuGlbBusinessPassword4_Click);
            this.menuOptActiveEnterprise.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuActiveCompanyInfo, this.mnuOptionsThisCompany, this.mnuTreatmentGroups, this.mnuActiveEnterpriseTreatmentGroups,
            this.mnuDentalRecordTexts, this.mnuAppmtsRecallSetup2, this.mnuExternalServicesBusiness, this.mnuBusinessDimensions, this.menuPassword });
            SetUp(this.menuOptActiveEnterprise, "menuOptActiveEnterprise", "Options - Active enterprise");
            SetUp(this.mnuActiveCompanyInfo, "mnuActiveCompanyInfo", "Enterprise info");
            this.mnuActiveCompanyInfo.Click += new EventHandler(this.mnuActiveCompanyInfo_Click);
            SetUp(this.mnuOptionsThisCompany, "mnuOptionsThisCompany", "Options");
            SetUp(this.mnuTreatmentGroups, "mnuTreatmentGroups", "Treatment groups");
            this.mnuTreatmentGroups.Click += new EventHandler(this.mnuTreatmentGroups_Click);
            SetUp(this.mnuActiveEnterpriseTreatmentGroups, "mnuActiveEnterpriseTreatmentGroups", "Treatment groups of the enterprise");
            SetUp(this.mnuDentalRecordTexts, "mnuDentalRecordTexts", "Dental record texts");
            SetUp(this.mnuAppmtsRecallSetup2, "mnuAppmtsRecallSetup2", "Appointments and recall");
            SetUp(this.mnuExternalServicesBusiness, "mnuExternalServicesBusiness", "External services");
            this.mnuExternalServicesBusiness.Click += new EventHandler(this.mnuExternalServicesBusiness_Click);
            SetUp(this.mnuBusinessDimensions, "mnuBusinessDimensions", "Dimensions");

            // mnuALVENIA
            this.mnuALVENIA.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuAlveniaStatusSearch, this.mnuAlveniaPatientStatus, this.mnuAlveniaTreatmentGroups, this.mnuAlveniaNewEmployee });
            SetUp(this.mnuALVENIA, "mnuALVENIA", "ALVENIA");
            this.mnuALVENIA.Visible = false;
            SetUp(this.mnuAlveniaStatusSearch, "mnuAlveniaStatusSearch", "Status search");
            SetUp(this.mnuAlveniaPatientStatus, "mnuAlveniaPatientStatus", "Patient status");
            this.mnuAlveniaStatusSearch.Click += new EventHandler(this.mnuAlveniaStatusSearchToolStripMenuItem_Click);
            this.mnuAlveniaPatientStatus.Click += new EventHandler(this.mnuAlveniaPatientStatusToolStripMenuItem_Click);
            SetUp(this.mnuAlveniaTreatmentGroups, "mnuAlveniaTreatmentGroups", "Treatment groups");
            this.mnuAlveniaTreatmentGroups.Click += new EventHandler(this.mnuAlveniaTreatmentGroupsToolStripMenuItem_Click);
            SetUp(this.mnuAlveniaNewEmployee, "mnuAlveniaNewEmployee", "New provider");
            this.mnuAlveniaNewEmployee.Click += new EventHandler(this.mnuAlveniaNewEmployeeToolStripMenuItem_Click);

            // menuWindow (the MDI window list of mainMenu1)
            this.menuWindow.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuCascade, this.mnuTileHorizon, this.mnuTileVertical, this.mnuArrangeIcons, this.toolStripSeparatorWindows });
            SetUp(this.menuWindow, "menuWindow", "Window");
            SetUp(this.mnuCascade, "mnuCascade", "Cascade");
            this.mnuCascade.Click += new EventHandler(this.mnuCascade_Click);
            SetUp(this.mnuTileHorizon, "mnuTileHorizon", "Tile horizontally");
            this.mnuTileHorizon.Click += new EventHandler(this.mnuTileHorizon_Click);
            SetUp(this.mnuTileVertical, "mnuTileVertical", "Tile vertically");
            this.mnuTileVertical.Click += new EventHandler(this.mnuTileVertical_Click);
            SetUp(this.mnuArrangeIcons, "mnuArrangeIcons", "Arrange icons");
            this.mnuArrangeIcons.Click += new EventHandler(this.mnuArrangeIcons_Click);
            this.toolStripSeparatorWindows.Name = "toolStripSeparatorWindows";

            // menuInternal
            this.menuInternal.DropDownItems.AddRange(new ToolStripItem[] { this.LicenseProfile });
            SetUp(this.menuInternal, "menuInternal", "Internal");
            this.menuInternal.Visible = false;
            SetUp(this.LicenseProfile, "LicenseProfile", "License profile");
            this.LicenseProfile.Click += new EventHandler(this.LicenseProfile_Click);

            // menuHelp
            this.menuHelp.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuContents, this.mnuSearch2, this.toolStripSeparator11, this.mnuOpusDentalOnline, this.mnuTechnicalSupportOnline,
            this.mnuRemoteHelpBeyondTrust, this.mnuInfoChannel, this.toolStripSeparator12, this.mnuFBDOnline, this.toolStripSeparator13, this.mnuAbout });
            SetUp(this.menuHelp, "menuHelp", "Help");
            SetUp(this.mnuContents, "mnuContents", "Contents");
            this.mnuContents.Click += new EventHandler(this.mnuContents_Click);
            SetUp(this.mnuSearch2, "mnuSearch2", "Search");
            this.toolStripSeparator11.Name = "toolStripSeparator11";
            SetUp(this.mnuOpusDentalOnline, "mnuOpusDentalOnline", "OPUS Dental online");
            this.mnuOpusDentalOnline.Click += new EventHandler(this.mnuOpusDentalOnline_Click);
            SetUp(this.mnuTechnicalSupportOnline, "mnuTechnicalSupportOnline", "Technical support online");
            this.mnuTechnicalSupportOnline.Click += new EventHandler(this.mnuTechnicalSupportOnline_Click);
            SetUp(this.mnuRemoteHelpBeyondTrust, "mnuRemoteHelpBeyondTrust", "Remote help");
            SetUp(this.mnuInfoChannel, "mnuInfoChannel", "Info channel");
            this.mnuInfoChannel.Click += new EventHandler(this.mnuInfoChannel_Click);
            this.toolStripSeparator12.Name = "toolStripSeparator12";
            SetUp(this.mnuFBDOnline, "mnuFBDOnline", "FBD online");
            this.mnuFBDOnline.Click += new EventHandler(this.mnuFBDOnline_Click);
            this.toolStripSeparator13.Name = "toolStripSeparator13";
            SetUp(this.mnuAbout, "mnuAbout", "About");
            this.mnuAbout.Click += new EventHandler(this.mnuAbout_Click);

            // menuOpusWeb, menuSFM
            SetUp(this.menuOpusWeb, "menuOpusWeb", "OpusWeb");
            this.menuOpusWeb.Visible = false;
            SetUp(this.menuSFM, "menuSFM", "SFM");
            this.menuSFM.Visible = false;

            // the note buttons of the patient bar (with the FK, pediatric and HELFO buttons), the business button and the provider selector
            Button[] noteButtons = { this.cmdNBHealth, this.cmdNBRecall, this.cmdNBExamination, this.cmdNBBW, this.cmdNBOPG, this.cmdNBXRay,
                this.cmdNBDeceased, this.cmdNBStatus, this.cmdNBCust, this.cmdNBNote, this.cmdNBTextRecord, this.cmdNBAnaesthesiaWanted,
                this.cmdFKPatientInfo, this.cmdPediatric, this.cmdNoToOfferedCare, this.cmdTHInsurance, this.cmdHelfoInfo };
            string[] noteNames = { "cmdNBHealth", "cmdNBRecall", "cmdNBExamination", "cmdNBBW", "cmdNBOPG", "cmdNBXRay",
                "cmdNBDeceased", "cmdNBStatus", "cmdNBCust", "cmdNBNote", "cmdNBTextRecord", "cmdNBAnaesthesiaWanted",
                "cmdFKPatientInfo", "cmdPediatric", "cmdNoToOfferedCare", "cmdTHInsurance", "cmdHelfoInfo" };
            for (int i = 0; i < noteButtons.Length; i++)
            {
                noteButtons[i].Name = noteNames[i];
                noteButtons[i].AutoSize = true;
                noteButtons[i].Visible = false;
            }
            this.cmdNBNote.Click += new EventHandler(this.cmdNBNote_Click);
            // Patient > Status and Klinikk > Status search: the patient's status and the status search, as ALVENIA's items
            this.mnuStatus.Click += new EventHandler(this.mnuAlveniaPatientStatusToolStripMenuItem_Click);
            this.menuItem3.Click += new EventHandler(this.mnuAlveniaStatusSearchToolStripMenuItem_Click);
            // Klinikk > Choose another clinic: the business button's menu; Help > Search: the help, as Contents asks for it
            this.menuItem2.Click += new EventHandler(this.cmdBusiness_Click);
            this.mnuSearch2.Click += new EventHandler(this.mnuContents_Click);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Controls.AddRange(noteButtons);
            this.cmdBusiness.Name = "cmdBusiness";
            this.cboEmployee.Name = "cboEmployee";
            this.contextMenu1.Name = "contextMenu1";
        }

        /// <summary>
        /// Opens the arrival register's settings (046's frmSettings) modally: mode 0 (Options - all providers) edits
        /// setting group 6000, mode 1 (Options - active provider) group 6001.
        /// </summary>
        private void OpenArrivalRegister(object sender, EventArgs e, int mode)
        {
            // Any exception from building or showing the settings goes to HandleError instead of
            // reaching the menu click that called this.
            try
            {
                this.Refresh();

                // The mode is passed on unchanged to frmSettings, and the using block disposes the
                // settings window once its dialog closes.
                using (OpusArrivalRegister.frmSettings frm = new OpusArrivalRegister.frmSettings(mode))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// File - Close open windows: closes every window open inside the main window.
        /// </summary>
        private void mnuCloseOpenWindows_Click(object sender, EventArgs e)
        {
            try
            {
                // MdiChildren returns an array of the children at the moment of the call, so
                // closing windows inside the loop does not change what is iterated; a child that
                // cancels its own closing stays open while the rest are closed.
                foreach (Form child in this.MdiChildren)
                {
                    child.Close();
                }
            }
            catch (Exception ex)
            {
                // If one child's Close throws, the loop stops there, the windows after it stay
                // open and the error is reported through HandleError.
                HandleError(ex);
            }
        }

        /// <summary>
        /// SetUp sets only a menu item's Name and Text; its Click handler and visibility are set
        /// separately at each call site in InitializeComponentPart3.
        /// </summary>
        private static void SetUp(ToolStripMenuItem item, string name, string text)
        {
            item.Name = name;
            item.Text = text;
        }

        /// <summary>
        /// Used by the menus and OpusGlobal_OpenSearch (for OpusGlobal.OpenCustomerSearchWindow): shows 032's
        /// search window for the actor type and returns what was chosen. Without arguments it is the patient search that
        /// activates its choice, as OpusGlobal asks for it. The search's New/Edit buttons open the card through
        /// OpenCustomerFormByID (frmOPUS.Cards.cs); Edit all (a card over several actors) gets no opener.
        /// </summary>
        private CustomerSearchResult OpenSearch(OPUS.Data.Main.ActorType typeOfActor = OPUS.Data.Main.ActorType.Patient, bool activateMode = true,
                                                bool changeSearch = true, string searchField = "", string searchTerm = "",
                                                SearchType searchType = SearchType.Standard)
        {
            // The main window is repainted before the modal search opens, and OpenCustomerFormByID
            // is handed in as the New/Edit opener while the slot before it gets null.
            this.Refresh();
            return new OPUS.UI.Main.SearchUI(typeOfActor, activateMode, changeSearch, searchField, searchTerm, null, OpenCustomerFormByID).SearchCustomer();
        }

        /// <summary>
        /// Used by OpusGlobal_OpenNatRegSearch (for OpusGlobal.OpenNatRegSearchWindow), as OpenSearch: shows
        /// 032's population-register search for the actor type and returns what was chosen.
        /// </summary>
        private NatRegSearchResult OpenNatRegSearch(OPUS.Data.Main.ActorType typeOfActor, bool activateMode, bool changeSearch)
        {
            // As in OpenSearch, the window is repainted first and the register search gets null in
            // the slot before OpenCustomerFormByID, so its New/Edit buttons also open cards
            // through the main window.
            this.Refresh();
            return new OPUS.UI.Main.SearchNatRegUI(typeOfActor, activateMode, changeSearch, null, OpenCustomerFormByID).SearchNatReg();
        }
    }
}
