using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Configuration;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Data.OleDb;
using System.Text;
using Microsoft.Win32;
using System.Windows.Forms;
using System.Web.Security;
using System.Linq;

using OPUS;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic;

using OPUS.Data.Main;

using OPUS.Global.Helpers;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Enums;
using OPUS.WebService;
using OPUS.BusinessLogic.Controllers;
using OPUS.DataAccess.Dental;
using OPUS.BusinessLogic.Entities;
using System.Diagnostics.CodeAnalysis;
using OPUS.BusinessLogic.Helpers;
using System.Runtime.CompilerServices;

namespace OPUS.Global
{
    /// <summary>
    /// Code outside the class reaches it only through Instance(), because the constructor is
    /// protected. Construction registers the object with MessageBroker, so OnMessagePosted receives
    /// business-layer messages from the first Instance() call onward.
    /// </summary>
    public class OpusGlobal : OPUS.BusinessLogic.Interfaces.ISubscriber
    {
        #region Variables

        /// <summary>
        /// Holds the single object handed out by Instance(). It is created on first use and never
        /// reset in this class, so all the state below lives for the whole process.
        /// </summary>
        private static OpusGlobal _instance;
        /// <summary>
        /// Built lazily by OpusMessenger. If the Communication constructor throws, the field is
        /// left null, so the next access tries again.
        /// </summary>
        private OPUS.Main.Communication _communication;

        /// <summary>
        /// Null means no user is loaded. The ActiveUser getter swaps in an empty User for reads,
        /// and ChangeActiveUser and RefreshActiveUser replace or clear the field; Logout clears it
        /// through ChangeActiveUser with 0.
        /// </summary>
        private OPUS.Data.Main.User _activeUser;
        /// <summary>
        /// Set from a GetTeamById row by ChangeActiveTeam and RefreshActiveTeam. Null or an empty
        /// Team stands for no team.
        /// </summary>
        private OPUS.Data.Main.Team _activeTeam;
        /// <summary>
        /// The handler fields are read through their public properties, which create an empty
        /// handler when the field is null. ActiveEnterprise, ActiveOffice and the like therefore
        /// never fail on a null handler, and a null field here simply means nothing has been
        /// chosen.
        /// </summary>
        private EnterpriseHandler _activeEnterpriseHandler;
        private OfficeHandler _activeOfficeHandler;
        /// <summary>
        /// Read through ActiveCustomerHandler, which defaults to an empty PatientHandler.
        /// ChangeActiveCustomer and RefreshActiveCustomer set the field to null to mean no
        /// customer.
        /// </summary>
        private CustomerHandler _activeCustomerHandler;
        /// <summary>
        /// Replaced by ChangeActiveBusiness and RefreshActiveBusiness. OnMessagePosted tests this
        /// field rather than the property, so it can report 0 without creating a fresh handler.
        /// </summary>
        private BusinessHandler _activeBusinessHandler;
        /// <summary>
        /// OnMessagePosted applies the same null test here as for the business handler.
        /// ChangeActiveEmployee builds this handler from the employee row it has just fetched.
        /// </summary>
        private EmployeeHandler _activeEmployeeHandler;
        /// <summary>
        /// Loaded by ChangeActiveRoom, which then moves the active office to the room's Office_ID.
        /// </summary>
        private OPUS.Data.Main.Room _activeRoom;
        /// <summary>
        /// Loaded by ChangeActiveComputer, the first step of the computer, room and office cascade.
        /// </summary>
        private OPUS.Data.Main.Computer _activeComputer;

        /// <summary>
        /// Caches the lookup tables. The five list Refresh methods null it, so the next
        /// DSControlFiller read reloads everything through MainWebService.
        /// </summary>
        private OPUS.Data.Main.DSControlFiller _dsControlFiller;

        private OpusSetting _setting;
        /// <summary>
        /// Filled for the logged-in user by ChangeActiveUser through Load(userID). The Permission
        /// getter creates an empty object if nothing has been loaded yet.
        /// </summary>
        private OPUSPermission _permission;
        /// <summary>
        /// Handed to each ConnectionController that announces itself through InitBLEventArgs.
        /// Logout sets it to null.
        /// </summary>
        private LoginInfo _loginInfo;
        private MembershipProvider _activeMembershipProvider;

        /// <summary>
        /// The three web-service proxies are created on first use by their properties. After that,
        /// every call in this class reuses them.
        /// </summary>
        private MainWebService mainWebService;
        private DentalWebService dentalWebService;
        private SchedulerWebService schedulerWebService;

        private OpusApp _opusApp;

        /// <summary>
        /// Caches the SMS setting of the active business. Null means it has not been read yet, and
        /// RefreshSMSState clears it whenever the business changes or is refreshed.
        /// </summary>
        private SMS_State? _smsState;

        /// <summary>
        /// Set to true only by a successful emergency login in ChangeActiveCustomer. While it
        /// holds, HasAccessToActiveCustomer returns true; a normal activation does not reset it.
        /// </summary>
        private bool _emergencyLoginActive;
        /// <summary>
        /// Once this is true, ChangeActiveEmployee refuses every change and returns false.
        /// </summary>
        public bool IsOpusClosing = false;
        /// <summary>
        /// The patient id shown in the external FM client, with 0 meaning none.
        /// IsDifferentPatientOpenInFM compares it with a newly chosen patient.
        /// </summary>
        public int FMPatientId;
        /// <summary>
        /// Public, but filled lazily by LicensePermissions. Reading the field directly before that
        /// property has run yields null.
        /// </summary>
        public OPUSPermission _licensePermissions;

        #endregion

        #region Delegates
        /// <summary>
        /// One signature serves the four patient date updaters below. The DoUpdatePatient...Date
        /// methods return false instead of throwing when the matching field is unassigned.
        /// </summary>
        public delegate bool UpdatePatientExBWDateDelegate(int patientID, DateTime newDate, bool setDateToNull);
        public UpdatePatientExBWDateDelegate UpdatePatientExaminationDate;
        public UpdatePatientExBWDateDelegate UpdatePatientBWDate;
        public UpdatePatientExBWDateDelegate UpdatePatientXRayDate;
        public UpdatePatientExBWDateDelegate UpdatePatientOPGDate;

        /// <summary>
        /// ChangeActiveCustomer uses these password checks for protected customers. It asks for the
        /// active user's own password when that user may view protected records, and for the
        /// responsible employee's password otherwise.
        /// </summary>
        public delegate bool CheckActiveUserPasswordDelegate();
        public CheckActiveUserPasswordDelegate CheckActiveUserPassword;
        public delegate bool CheckEmployeePasswordDelegate(int employeeID);
        public CheckEmployeePasswordDelegate CheckEmployeePassword;
        public delegate bool CheckBusinessPasswordDelegate(int businessID);
        public CheckBusinessPasswordDelegate CheckBusinessPassword;
        /// <summary>
        /// ChangeActiveCustomer invokes EmergencyLogin and EmergencyLoginReason without a null
        /// check. Both must therefore be assigned before a user without view rights, but holding
        /// the emergency permission, opens a patient.
        /// </summary>
        public delegate bool EmergencyLoginDelegate(int respEmployee_ID);
        public delegate bool EmergencyLoginReasonDelegate(int LID, int PID, int BID, int RID, CustomerHandler customerHandler);
        public EmergencyLoginDelegate EmergencyLogin;
        public EmergencyLoginReasonDelegate EmergencyLoginReason;

        /// <summary>
        /// Invoked by ChangeActiveCustomer for every patient with address protection. A false
        /// result cancels the change.
        /// </summary>
        public delegate bool AddressProtectionLoginDelegate(int actorID);
        public AddressProtectionLoginDelegate AddressProtectionLogin;

        public delegate bool CheckEmergencyLoginDelegate();
        public CheckEmergencyLoginDelegate CheckEmergencyLoginAccess;

        public delegate void CheckIfPatientCanBeSavedDelegate(object sender, CheckIfPatientCanBeSavedEventArgs e);
        public CheckIfPatientCanBeSavedDelegate CheckIfPatientCanBeSaved;

        /// <summary>
        /// Invoked by OpenRegisterRegressPayment, which throws when this is unassigned.
        /// </summary>
        public delegate System.Windows.Forms.DialogResult RegisterRegressPaymentDelegate(object sender, RegisterRegressEventArgs e);
        public RegisterRegressPaymentDelegate RegisterRegressPayment;


        /// <summary>
        /// ChangeActiveCustomer, ChangeActiveUser, UpdateNextRecall and CheckIfCustomerIsSelected
        /// call these message delegates directly, so they must be assigned before those methods
        /// run. Only OnMessagePosted and OpenUserMessageYesNO test for null first.
        /// </summary>
        public delegate void UserMessage_ShowInformationDelegate(string text);
        public UserMessage_ShowInformationDelegate UserMessage_ShowInformation;
        public delegate void UserMessage_ShowWarningDelegate(string text);
        public UserMessage_ShowWarningDelegate UserMessage_ShowWarning;
        public delegate void UserMessage_ShowErrorDelegate(string text);
        public UserMessage_ShowErrorDelegate UserMessage_ShowError;
        /// <summary>
        /// The question delegates return the DialogResult of the dialog shown. ChangeActiveCustomer
        /// and IsDifferentPatientOpenInFM compare it with Yes or No.
        /// </summary>
        public delegate DialogResult UserMessage_ShowQuestionDelegate(string text);
        public UserMessage_ShowQuestionDelegate UserMessage_ShowQuestion;
        public delegate DialogResult UserMessage_ShowWarningQuestionDelegate(string text);
        public UserMessage_ShowWarningQuestionDelegate UserMessage_ShowWarningQuestion;
        public delegate DialogResult UserMessage_ShowWarningQuestionCancelDelegate(string text);
        public UserMessage_ShowWarningQuestionCancelDelegate UserMessage_ShowWarningQuestionCancel;
        public delegate DialogResult UserMessage_ShowQuestionCancelDelegate(string text);
        public UserMessage_ShowQuestionCancelDelegate UserMessage_ShowQuestionCancel;

        public EventHandler DelOpenAnnouncementSearch;
        /// <summary>
        /// Like most Open... methods in this class, forwards to the assigned delegate and throws an
        /// ApplicationError OpusException when none is set. An unwired UI hookup therefore fails
        /// loudly instead of doing nothing.
        /// </summary>
        public void OpenAnnouncementSearchWindow(object sender, EventArgs e)
        {
            if (DelOpenAnnouncementSearch != null)
            {
                DelOpenAnnouncementSearch(sender, e);
                return;
            }
            throw new OpusException(
                                    "No delegate on DelOpenAnnouncementSearch in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate void OpusAnnouncementEventHandler(object sender, OpusAnnouncementEventArgs e);
        public OpusAnnouncementEventHandler DelOpenAnnouncement;
        /// <summary>
        /// Same forward-or-throw behaviour, passing the announcement arguments through unchanged.
        /// </summary>
        public void OpenAnnouncementWindow(object sender, OpusAnnouncementEventArgs e)
        {
            if (DelOpenAnnouncement != null)
            {
                DelOpenAnnouncement(sender, e);
                return;
            }
            throw new OpusException(
                                    "No delegate on DelOpenAnnouncement in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public EventHandler DelOpenCustomerHistory;
        /// <summary>
        /// Forwards or throws; the sender and arguments reach the customer-history handler
        /// unchanged.
        /// </summary>
        public void OpenCustomerHistoryWindow(object sender, EventArgs e)
        {
            if (DelOpenCustomerHistory != null)
            {
                DelOpenCustomerHistory(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenCustomerHistory in OpusGlobal", OpusExceptionType.ApplicationError);

        }

        /// <summary>
        /// The single customer-search delegate behind OpenCustomerSearchWindow, ActivatePatient and
        /// ActivateCustomer. CheckIfCustomerIsSelected also depends on it, through ActivatePatient.
        /// </summary>
        public delegate CustomerSearchResult OpenCustomerSearch(object sender, OpusSearchEventArgs e);
        public OpenCustomerSearch DelOpenCustomerSearch;

        /// <summary>
        /// Packs the search options into OpusSearchEventArgs and returns the handler's result.
        /// searchType defaults to Standard when omitted.
        /// </summary>
        public CustomerSearchResult OpenCustomerSearchWindow(object sender, ActorType typeOfActor, bool activateMode, bool changeSearch, string searchField, string searchTerm, SearchType searchType = SearchType.Standard)
        {
            if (DelOpenCustomerSearch != null)
            {
                return DelOpenCustomerSearch(sender, new OpusSearchEventArgs(typeOfActor, activateMode, changeSearch, searchField, searchTerm, searchType));
            }

            throw new OpusException(
                                      "No delegate on DelOpenCustomerSearch in OpusGlobal.ActivatePatient", OpusExceptionType.ApplicationError);
        }

        public delegate NatRegSearchResult OpenNatRegSearch(object sender, OpusSearchEventArgs e);
        public OpenNatRegSearch DelOpenNatRegSearch;

        /// <summary>
        /// Always sends an empty search field and term with Standard search; only the actor type
        /// and the two mode flags vary. Throws when no handler is assigned.
        /// </summary>
        public NatRegSearchResult OpenNatRegSearchWindow(object sender, ActorType typeOfActor, bool activateMode, bool changeSearch)
        { 
            if (DelOpenNatRegSearch != null)
            {
                return DelOpenNatRegSearch(sender, new OpusSearchEventArgs(typeOfActor, activateMode, changeSearch, "", "", SearchType.Standard));
            }

            throw new OpusException(
                                      "No delegate on DelOpenNatRegSearch in OpusGlobal.ActivatePatient", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Shortcut for a patient search with activate and change modes on and no preset text. It
        /// builds the same arguments as ActivatePatient.
        /// </summary>
        public CustomerSearchResult OpenCustomerSearchWindow(object sender)
        {
            if (DelOpenCustomerSearch != null)
            {
                return DelOpenCustomerSearch(sender, new OpusSearchEventArgs(ActorType.Patient, true, true, "", "", SearchType.Standard));
            }

            throw new OpusException(
                                      "No delegate on DelOpenCustomerSearch in OpusGlobal.ActivatePatient", OpusExceptionType.ApplicationError);
        }

        public delegate void OpenEmployeeArchive(object sender, KeyEventArgs e);
        public OpenEmployeeArchive DelOpenEmployeeArchive;
        /// <summary>
        /// Forwards the key event to the employee-archive handler, or throws when none is assigned.
        /// </summary>
        public void OpenEmployeeArchiveWindow(object sender, KeyEventArgs e)
        {
            if (DelOpenEmployeeArchive != null)
            {
                DelOpenEmployeeArchive(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelEmployeeArchive in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate void OpenTabsEmployee(object sender, int EmployeeID);
        public OpenTabsEmployee DelOpenTabsEmployee;
        /// <summary>
        /// Forwards the employee id to the employee-tabs handler, or throws when none is assigned.
        /// </summary>
        public void OpenTabsEmployeeWindow(object sender, int EmployeeID)
        {
            if (DelOpenTabsEmployee != null)
            {
                DelOpenTabsEmployee(sender, EmployeeID);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelEmployeeArchive in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate void OpenCustomerRegCard(object sender, int EmployeeID, ActorType actorType, bool readOnly = false);
        public OpenCustomerRegCard DelOpenCustomerRegCard;
        /// <summary>
        /// readOnly defaults to false both here and in the delegate type. The value is passed to
        /// the handler as given.
        /// </summary>
        public void OpenCustomerRegCardWindow(object sender, int EmployeeID, ActorType actorType, bool readOnly = false)
        {
            if (DelOpenCustomerRegCard != null)
            {
                DelOpenCustomerRegCard(sender, EmployeeID, actorType, readOnly);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenCustomerRegCard in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate SendSMSResult OpenSendSMS(object sender, OpusSMSFormEventArgs e);
        /// <summary>
        /// Invoked by OpenSMSWindow, which returns the handler's SendSMSResult.
        /// </summary>
        public OpenSendSMS DelOpenSendSMS;
        public delegate DialogResult OpusSMSFormEventHandler(object sender, OpusSMSFormEventArgs e);

        public delegate void OpenSMSSendList(object sender, DataSet dsSMS, SMS_Type smsType);
        public OpenSMSSendList DelOpenSMSSendList;

        /// <summary>
        /// Passes the SMS data set and SMS type to the send-list handler, or throws when none is
        /// assigned.
        /// </summary>
        public void OpenSMSSendListWindow(object sender, DataSet dsSMS, SMS_Type smsType)
        {
            if (DelOpenSMSSendList != null)
            {
                DelOpenSMSSendList(sender, dsSMS, smsType);
                return;
            }
            throw new OpusException("No delegate on DelOpenSMSList", OpusExceptionType.ApplicationError);

        }

        public delegate void OpenCustomerWaitingList(object sender, EventArgs e);
        public OpusFormEventHandler DelOpenCustomerWaitingList;
        /// <summary>
        /// The waiting-list field uses the OpusFormEventHandler signature declared further down, so
        /// the handler receives OpusFormEventArgs.
        /// </summary>
        public void OpenCustomerWaitingListWindow(object sender, OpusFormEventArgs e)
        {
            if (DelOpenCustomerWaitingList != null)
            {
                DelOpenCustomerWaitingList(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenCustomerWaitingList in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate bool OpusAuditEventHandler(object sender, OpusAuditEventArgs e);
        public OpusAuditEventHandler DelAuditAddRecord;
        /// <summary>
        /// Unlike the other wrappers, does nothing when no handler is assigned and discards the
        /// handler's bool result. Every audit call in this class, and AuditService, goes through
        /// here, so with no handler the records are simply not written.
        /// </summary>
        public void AuditAddRecord(object sender, OpusAuditEventArgs e)
        {
            if (DelAuditAddRecord != null)
            {
                DelAuditAddRecord(sender, e);
            }
        }

        public delegate DataSet OpusBookRecallFormEventHandler(object sender, OpusBookRecallFormEventArgs e);
        public OpusBookRecallFormEventHandler DelOpenBookRecall;
        /// <summary>
        /// Returns the DataSet produced by the booking-recall handler, or throws when none is
        /// assigned.
        /// </summary>
        public DataSet OpenBookRecallWindow(object sender, OpusBookRecallFormEventArgs e)
        {
            if (DelOpenBookRecall != null)
            {
                return DelOpenBookRecall(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelBookRecall in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate object OpusCreateBookingEventHandler(object sender, OpusCreateBookingEventArgs e);
        public OpusCreateBookingEventHandler DelCreateBooking;
        /// <summary>
        /// Returns the handler's result typed as object; callers must cast it to whatever the
        /// handler produces.
        /// </summary>
        public object CreateBooking(object sender, OpusCreateBookingEventArgs e)
        {
            if (DelCreateBooking != null)
            {
                return DelCreateBooking(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelCreateBooking in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate void OpenRecallUpdate(object sender, EventArgs e);
        public delegate string OpusRecallEventHandler(object sender, OpusRecallEventArgs e);
        /// <summary>
        /// The handler returns the chosen recall's GUID as a string. UpdateNextRecall uses it when
        /// a patient has more than one recall.
        /// </summary>
        public OpusRecallEventHandler DelOpenRecallUpdate;

        public InsertDentalRecord DelInsertDentalRecord;
        public delegate DataSet InsertDentalRecord(object sender, OpusRecordEventArgs e);
        /// <summary>
        /// Wraps the single record in OpusRecordEventArgs and returns the handler's DataSet, or
        /// throws when no handler is set.
        /// </summary>
        public DataSet InsertRecord(object sender, DataRecord objRecord)
        {
            if (DelInsertDentalRecord != null)
            {
                return DelInsertDentalRecord(sender, new OpusRecordEventArgs(objRecord));
            }

            throw new OpusException(
                                    "No delegate on DelInsertDentalRecord in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Invoked by PrintCommunicationDocument with the template format, type, settings and data
        /// set.
        /// </summary>
        public CommunicationDocument DelCommunicationDocument;
        public delegate void CommunicationDocument(object sender, OpusCommunicationDocumentEventArgs e);

        public InsertDentalRecords DelInsertDentalRecords;
        public delegate int InsertDentalRecords(object sender, OpusRecordEventArgs e);
        /// <summary>
        /// Wraps the record list in OpusRecordEventArgs and returns the handler's int result, or
        /// throws when no handler is set.
        /// </summary>
        public int InsertRecords(object sender, ArrayList objRecords)
        {
            if (DelInsertDentalRecords != null)
            {
                return DelInsertDentalRecords(sender, new OpusRecordEventArgs(objRecords));
            }

            throw new OpusException(
                                    "No delegate on DelInsertDentalRecords in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate void OpusFormEventHandler(object sender, OpusFormEventArgs e);
        /// <summary>
        /// Invoked by OpenHealthWindow.
        /// </summary>
        public OpusFormEventHandler DelOpenHealth;

        public EventHandler DelOpenScheduler;
        public EventHandler DelOpenCertificate;
        public EventHandler DelOpenCertificateList;
        public delegate DialogResult OpusTVR2008EventHandler(object sender, OpusTVR2008EventArgs e);
        public OpusTVR2008EventHandler DelOpenTVR2008;
        public EventHandler<EventWithIntegerEventArgs> DelOpenSePaymentSpecificationByID;
        public EventHandler<EventWithGUIDEventArgs> DelOpenSePaymentSpecificationByGUID;
        public delegate void OpusSeTVR2008ConditionsEventHandler(object sender, OpusSeTVR2008ConditionsEventArgs e);
        public OpusSeTVR2008ConditionsEventHandler DelOpenSeTVR2008Conditions;
        public delegate void OpenTVR008ListEventHandler(object sender, OpenTVR008ListEventArgs e);
        public OpenTVR008ListEventHandler DelOpenSeTVR2008List;
        public delegate DataTable OpusSeTVR2008ToothPositionEventHandler(object sender, OpusSeTVR2008ToothPositionEventArgs e);
        public OpusSeTVR2008ToothPositionEventHandler DelOpenSeTVR2008ToothPosition;
        public delegate bool CheckOpenWindow(object sender, OpusWindowEventArgs e);
        /// <summary>
        /// Invoked by CheckOpenMDIWindow, which returns the handler's answer.
        /// </summary>
        public CheckOpenWindow DelCheckOpenWindow;
        public EventHandler DelCheckNecessaryFKParameters;
        public delegate object OpusTVR2008ValidateRequestEventHandler(object sender, OpusTVR2008ValidateRequestEventArgs e);
        public OpusTVR2008ValidateRequestEventHandler DelValidateRequest;
        public OpusFormEventHandler DelOpenSEFKPatient;
        public EventHandler DelOpenPivotReportWindow;
        public delegate DialogResult OpusFileManagementEventHandler(Int64 ID);
        public OpusFileManagementEventHandler DelOpenFileManagement;
        public delegate DialogResult OpusFileManagementSpecificFileEventHandler(FileData fileData);
        public OpusFileManagementSpecificFileEventHandler DelOpenFileManagementAttachment;
        public delegate List<Guid> OpusAddFileManagementEventHandler(List<Guid> Files);
        public OpusAddFileManagementEventHandler DelAddFileManagement;
        public delegate OPUS.BusinessLogic.Interfaces.IFileViewer OpusFileViewerEventHandler();
        /// <summary>
        /// Optional. OnMessagePosted gives a new FileController a viewer only when this is
        /// assigned, while the file provider is set either way.
        /// </summary>
        public OpusFileViewerEventHandler DelFileViewer;
        public EventHandler DelOpenAddEmployeeWindow;

        public delegate void StartEPrescriptionNorway(object sender, EventArgs e);
        public EventHandler DelStartEPrescriptionNorway;

        #region E-prescription
        public EventHandler DelStartSFM;

        public delegate void DelSFMRegisterCaveEventHandler(object sender, OpusSFMNRegisterCaveEventArgs e);
        public DelSFMRegisterCaveEventHandler DelSFMRegisterCave;
        public delegate void DelSFMNotificationColorEventHandler(object sender, OpusSFMNotificationColorEventArgs e);
        public DelSFMNotificationColorEventHandler DelSFMNotificationColor;

        public EventHandler DelLoginSFM;
        public delegate OPUS.BusinessLogic.Controllers.SfmController OpusSfmControllerEventHandler(object sender, EventArgs e);
        /// <summary>
        /// In Norway, ChangeActiveCustomer and DoActivateCustomer obtain the SFM controller through
        /// GetSfmController, which throws if this is unassigned.
        /// </summary>
        public OpusSfmControllerEventHandler DelGetSfmController;

        #endregion

        public EventHandler DelOpenSjukraApplication;

        public delegate bool LockPatientDelegate();
        /// <summary>
        /// Invoked by LockPatient, which returns its answer.
        /// </summary>
        public LockPatientDelegate DelLockPatient;

        public delegate bool UnLockPatientDelegate(int patientId);
        /// <summary>
        /// ChangeActiveCustomer calls this through UnLockPatient for locked customers. True lets
        /// the change go on.
        /// </summary>
        public UnLockPatientDelegate DelUnLockPatient;

        public delegate void DeSelectPatientDelegate();
        /// <summary>
        /// DeSelectPatient forwards here. ChangeActiveCustomer and ChangeActiveUser use it to drop
        /// a patient the user may not see.
        /// </summary>
        public DeSelectPatientDelegate DelDeSelectPatient;

        public EventHandler DelOpenInfoChannel;
        public EventHandler DelStartFKInfoWaitAnimation;

        public delegate void CloseFKFileAttachment();
        public CloseFKFileAttachment DelCloseFKFileAttachment;

        public delegate void CloseOpusAfterEcoExport();
        public CloseOpusAfterEcoExport DelCloseOpusAfterEcoExport;

        public delegate void CloseOpusAfterAutoRead();
        public CloseOpusAfterAutoRead DelCloseOpusAfterAutoRead;

        public delegate void ElderixMinimizeToTaskBar();
        /// <summary>
        /// Invoked only when ElderixMinimizeOpusToTaskBar is told the application was started from
        /// Elderix.
        /// </summary>
        public ElderixMinimizeToTaskBar DelElderixMinimizeToTaskBar;


        public delegate void CloseFM();
        /// <summary>
        /// Invoked by CloseFMWindow. IsDifferentPatientOpenInFM calls that method before another
        /// patient replaces the one shown in FM.
        /// </summary>
        public EventHandler DelCloseFM;

        #endregion

        #region Events

        public delegate void OpusCustomerChangedEventHandler(object sender, OpusCustomerChangedEventArgs e);
        public delegate void OpusActorEventHandler(object sender, OpusEmployeeBusinessTeamEventArgs e);
        public delegate void OpusVisiQuickImageReceivedEventHandler(object sender, OpusVisiQuickImageReceivedEventArgs e);

        /// <summary>
        /// Raised by LoggedInUserIsIdle with the sender and args it receives.
        /// </summary>
        public event EventHandler LoggedInUserIdleTimeExceeded;

        /// <summary>
        /// The patient date and recall events carry EventArgs.Empty and are raised by the matching
        /// Refresh... methods. PatientRecallRefreshed is also raised after a single recall is
        /// updated in UpdateNextRecall or UpdateNextRecallByRecallGUID.
        /// </summary>
        public event EventHandler PatientExaminationDateRefreshed;
        public event EventHandler PatientBWDateRefreshed;
        public event EventHandler PatientOPGDateRefreshed;
        public event EventHandler PatientXRayDateRefreshed;

        public event EventHandler PatientRecallRefreshed;
        public event EventHandler CustomerHasInvoiceRefreshed;
        public event EventHandler CustomerHasWaitingList;

        public event EventHandler PatientAppointmentsRefreshed;
        /// <summary>
        /// Raised by the list Refresh methods after the cached DSControlFiller has been dropped.
        /// Handlers that then read DSControlFiller get freshly loaded tables.
        /// </summary>
        public event EventHandler OfficesRefreshed;
        public event EventHandler BusinessesRefreshed;
        public event EventHandler EmployeesRefreshed;
        public event EventHandler TeamsRefreshed;
        public event EventHandler EnterprisesRefreshed;

        /// <summary>
        /// Veto events for the list refreshes. A handler that sets Cancel stops both the cache drop
        /// and the ...Refreshed event.
        /// </summary>
        public event CancelEventHandler OKToRefreshOffices;
        public event CancelEventHandler OKToRefreshBusinesses;
        public event CancelEventHandler OKToRefreshEmployees;
        public event CancelEventHandler OKToRefreshTeams;
        public event CancelEventHandler OKToRefreshEnterprises;

        /// <summary>
        /// Raised by the RefreshActive... methods, and only when the reloaded entity is found.
        /// </summary>
        public event EventHandler ActiveComputerRefreshed;
        public event EventHandler ActiveRoomRefreshed;

        public event EventHandler ActiveOfficeRefreshed;
        public event EventHandler ActiveBusinessRefreshed;
        public event EventHandler ActiveEmployeeRefreshed;
        public event EventHandler ActiveTeamRefreshed;
        public event OpusCustomerChangedEventHandler ActiveCustomerRefreshed;
        public event EventHandler ActiveEnterpriseRefreshed;
        public event EventHandler ActiveUserRefreshed;

        /// <summary>
        /// Veto events for the RefreshActive... methods. Most of those methods ask them only when
        /// the requested id equals the active one and cancel outright otherwise;
        /// RefreshActiveCustomer always asks.
        /// </summary>
        public event CancelEventHandler OKToRefreshActiveComputer;
        public event CancelEventHandler OKToRefreshActiveRoom;
        public event CancelEventHandler OKToRefreshActiveOffice;
        public event CancelEventHandler OKToRefreshActiveBusiness;
        public event CancelEventHandler OKToRefreshActiveEmployee;
        public event CancelEventHandler OKToRefreshActiveTeam;
        public event CancelEventHandler OKToRefreshActiveCustomer;
        public event CancelEventHandler OKToRefreshActiveEnterprise;
        public event CancelEventHandler OKToRefreshActiveUser;

        /// <summary>
        /// Raised after the Change... methods have replaced the active entity, including when it
        /// was cleared.
        /// </summary>
        public event EventHandler ActiveTeamChanged;
        public event EventHandler ActiveEnterpriseChanged;
        public event EventHandler ActiveOfficeChanged;
        public event EventHandler ActiveBusinessChanged;
        public event EventHandler ActiveEmployeeChanged;
        /// <summary>
        /// Depending on the path that raised it, carries the activateProvider and v8CustomerChange
        /// flags, the message-centre flag or the EmergencyLoginActivated change type.
        /// </summary>
        public event OpusCustomerChangedEventHandler ActiveCustomerChanged;
        public event OpusVisiQuickImageReceivedEventHandler VisiQuickImageReceived;
        public event EventHandler ActiveUserChanged;


        /// <summary>
        /// Uses OpusEmployeeBusinessTeamEventArgs, so a handler sees the employee id and the
        /// preferred business while deciding whether to cancel.
        /// </summary>
        public event OpusActorEventHandler OKToChangeActiveEmployee;
        public event CancelEventHandler OKToChangeActiveBusiness;
        public event CancelEventHandler OKToChangeActiveOffice;
        public event CancelEventHandler OKToChangeActiveEnterprise;
        public event CancelEventHandler OKToChangeActiveTeam;
        public event CancelEventHandler OKToChangeActiveCustomer;
        public event CancelEventHandler OKToChangeActiveUser;

        /// <summary>
        /// Veto for ExitApplication; a handler that sets Cancel keeps the main form open.
        /// </summary>
        public event CancelEventHandler OKToExitApplication;
        public event EventHandler HandleOpenPredefinedRecordTextsShowDialog;

        /// <summary>
        /// ChangeActiveEmployee raises this with Cancel already true, so a handler must clear
        /// Cancel and set BusinessID for the change to go on. With no handler at all the method
        /// throws BusinessForEmployeeIsNotSet.
        /// </summary>
        public event OpusActorEventHandler ActiveEmployeeNotLinkedToBusiness;
        /// <summary>
        /// Asked only when ChangeActiveEmployee is called with AskBusiness true; otherwise the
        /// preferred or first business is taken.
        /// </summary>
        public event OpusActorEventHandler ActiveEmployeeLinkedToManyBusinesses;


        /// <summary>
        /// When the employee is on several teams, a handler picks TeamID and may also pick
        /// BusinessID, which skips the business lookup. With no handler the first team is used.
        /// </summary>
        public event OpusActorEventHandler ActiveEmployeeLinkedToManyTeams;

        public event EventHandler RefreshAllForms;
        /// <summary>
        /// Raised by SignAllLines.
        /// </summary>
        public event EventHandler SignLines;

        /// <summary>
        /// Refreshes all our main schedulerforms
        /// </summary>
        public event EventHandler RefreshSchedulerForms;
        public delegate void RefreshDentalFormsEventHandler(object sender, RefreshDentalFormsEventArgs e);

        /// <summary>
        /// Raised by DoRefreshDentalForms with its CreateTeeth and activeCustomerChanged flags.
        /// </summary>
        public event RefreshDentalFormsEventHandler RefreshDentalForms;

        public delegate void OpusPatientEventHandler(object sender, OpusActorEventArgs e);
        /// <summary>
        /// Raised by OpenPatientByID; nothing happens when no one listens.
        /// </summary>
        public event OpusPatientEventHandler OpenActor;
        /// <summary>
        /// Raised by PatientIsCreated.
        /// </summary>
        public event OpusPatientEventHandler PatientCreated;

        /// <summary>
        /// Raised by ExternalCaveIsUpdated, while ExternalCaveUpdating below is raised by
        /// ExternalCaveIsUpdating; both are optional.
        /// </summary>
        public event ExternalCaveUpdatedEventHandler ExternalCaveUpdated;
        public delegate void ExternalCaveUpdatedEventHandler(object sender, ExternalCaveUpdateEventArgs e);

        public event ExternalCaveUpdatingEventHandler ExternalCaveUpdating;
        public delegate void ExternalCaveUpdatingEventHandler(object sender, ExternalCaveUpdateEventArgs e);

        /// <summary>
        /// Forwards the list of ids unchanged to the treatment-plan handler, or throws when none is
        /// assigned.
        /// </summary>
        public void OpenTreatmentPlanWindow(List<int> ints)
        {
            if (DelOpenTreatmentPlan != null)
            {
                DelOpenTreatmentPlan(ints);
                return;
            }
            throw new OpusException(
                                    "No delegate on DelOpenTreatmentPlan in OpusGlobal", OpusExceptionType.ApplicationError);

        }

        public delegate void OpenTreatmentPlanDelegate(List<int> ints);

        public OpenTreatmentPlanDelegate DelOpenTreatmentPlan;

        /// <summary>
        /// Raised by DoFKCheckPatient with a null sender.
        /// </summary>
        public event EventHandler FKCheckPatient;

        public delegate void RegisterPatientWithNewSsnDelegate(DateTime ssn, string ssnNo, bool hasDNumber, bool hasTestNumber);
        public RegisterPatientWithNewSsnDelegate DelRegPatWithSsn;

        public delegate void RegisterPatientFromKITHXml(DateTime ssn, string ssnNo, RemittanceInfo remInfo);
        public RegisterPatientFromKITHXml DelRegPatFromKITHXml;

        public delegate void UpdatePatientWithNewSSN(int actorId, DateTime ssn, string ssnNO, RemittanceInfo remInfo);
        public UpdatePatientWithNewSSN DelUpdatePatientFromKITHXmal;

        public delegate bool RegisterPatientFromPRIVILIX(DataSet patientDataSet);
        public RegisterPatientFromPRIVILIX DelRegPatFromPRIVILIX;


        public delegate void PrintExternalMessageEventHandler(object sender, RequestPrintExternalMessageEventArgs e);
        /// <summary>
        /// Raised by OnPrintExternalMessage, but only for the country and message-type combinations
        /// it accepts.
        /// </summary>
        public event PrintExternalMessageEventHandler PrintExternalMessage;

        public delegate void PrintPatientInfoEventHandler(object sender, RequestPrintPatientInfoEventArgs e);
        /// <summary>
        /// Raised by OnPrintPatientInfo; OnMessagePosted forwards RequestPrintPatientInfoEventArgs
        /// to it.
        /// </summary>
        public event PrintPatientInfoEventHandler PrintPatientInfo;
        #endregion

        #region MethodsEvents

        /// <summary>
        /// Builds up to ten letterhead lines plus a logo from stored actor data. Non-empty values
        /// are packed upward so the lines have no gaps, and Line1 to Line10 read the packed array.
        /// </summary>
        public class GetPrintInfo
        {
            Image vPrintLogo;
            /// <summary>
            /// Ten slots, indexed by the running rowNumber in each constructor; the slots after the
            /// last written line are then set to empty text.
            /// </summary>
            string[] vPrintLine = new string[10];

            EmployeeHandler _employeeTempActorHandler;
            BusinessHandler _businessTempActorHandler;
            EnterpriseHandler _enterpriseTempActorHandler;

            /// <summary>
            /// Mixes two sources: company name, profession, org number and e-mail come from the
            /// business, while address and phones come from the employee. Example: a business with
            /// no profession and an employee with Address1, a postal line and a work phone gives
            /// Line1 name, Line2 Address1, Line3 postal line, Line4 phone.
            /// </summary>
            public GetPrintInfo(int employeeActorID, int businessActorID, int enterpriseActorID)
            {
                _employeeTempActorHandler = new EmployeeHandler(employeeActorID);
                _businessTempActorHandler = new BusinessHandler(businessActorID);
                _enterpriseTempActorHandler = new EnterpriseHandler(enterpriseActorID);
                vPrintLogo = _businessTempActorHandler.Data.LogoType;


                // rowNumber advances only when a line is written, which keeps empty fields from
                // leaving blank lines.
                short rowNumber = 0;
                vPrintLine[rowNumber] = _businessTempActorHandler.Data.CompanyName;
                rowNumber++;
                if (_businessTempActorHandler.Data.Profession != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Profession;
                    rowNumber++;
                }
                if (_employeeTempActorHandler.Data.Address1 != "")
                {
                    vPrintLine[rowNumber] = _employeeTempActorHandler.Data.Address1;
                    rowNumber++;
                }
                if (_employeeTempActorHandler.Data.Address2 != "")
                {
                    vPrintLine[rowNumber] = _employeeTempActorHandler.Data.Address2;
                    rowNumber++;
                }
                // The postal line is written when either part exists; with only a city, the line
                // starts with a space.
                if (_employeeTempActorHandler.Data.PostalCode != "" || _employeeTempActorHandler.Data.City != "")
                {
                    vPrintLine[rowNumber] = _employeeTempActorHandler.Data.PostalCode + " " + _employeeTempActorHandler.Data.City;
                    rowNumber++;
                }
                // The fax number is appended only when a work phone exists, so a fax number alone
                // is not printed.
                if (_employeeTempActorHandler.Data.PhoneWork != "")
                {
                    string textPhone = Properties.Resources.ResText_Phone;
                    string textFax = Properties.Resources.ResText_Fax;

                    // Label and number are joined with a space, then ", ", the fax label, a space
                    // and the fax number when there is one.
                    vPrintLine[rowNumber] = textPhone + " " + _employeeTempActorHandler.Data.PhoneWork;
                    if (_employeeTempActorHandler.Data.PhoneFax != "")
                    {
                        vPrintLine[rowNumber] = vPrintLine[rowNumber] + ", " + textFax + " " + _employeeTempActorHandler.Data.PhoneFax;
                    }
                    rowNumber++;
                }
                if (_businessTempActorHandler.Data.OrgNo != "")
                {
                    vPrintLine[rowNumber] = Properties.Resources.ResText_OrgNo + ": " +
                        _businessTempActorHandler.Data.OrgNo;
                    rowNumber++;
                }
                if (_businessTempActorHandler.Data.Email != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Email;
                    rowNumber++;
                }
                for (int i = rowNumber; i < vPrintLine.GetUpperBound(0); i++)
                {
                    vPrintLine[i] = "";
                }
            }

            /// <summary>
            /// Takes every line from the business itself, and unlike the three-id constructor
            /// places the e-mail line before the org-number line.
            /// </summary>
            public GetPrintInfo(int businessActorID)
            {
                _businessTempActorHandler = new BusinessHandler(businessActorID);
                _enterpriseTempActorHandler = new EnterpriseHandler(_businessTempActorHandler.Data.Enterprise_ID);
                vPrintLogo = _businessTempActorHandler.Data.LogoType;

                short rowNumber = 0;
                vPrintLine[rowNumber] = _businessTempActorHandler.Data.CompanyName;
                rowNumber++;
                if (_businessTempActorHandler.Data.Profession != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Profession;
                    rowNumber++;
                }
                if (_businessTempActorHandler.Data.Address1 != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Address1;
                    rowNumber++;
                }
                if (_businessTempActorHandler.Data.Address2 != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Address2;
                    rowNumber++;
                }

                if (_businessTempActorHandler.Data.PostalCode != "" || _businessTempActorHandler.Data.City != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.PostalCode + " " + _businessTempActorHandler.Data.City;
                    rowNumber++;
                }

                if (_businessTempActorHandler.Data.PhoneWork != "")
                {
                    // The phone label is concatenated here without a separating space, unlike the
                    // three-id constructor, so any spacing has to come from the resource text.
                    vPrintLine[rowNumber] = Properties.Resources.ResText_Phone + _businessTempActorHandler.Data.PhoneWork;

                    if (_businessTempActorHandler.Data.PhoneFax != "")
                    {
                        vPrintLine[rowNumber] = vPrintLine[rowNumber] + ", " + Properties.Resources.ResText_Fax + _businessTempActorHandler.Data.PhoneFax;
                    }
                    rowNumber++;
                }
                if (_businessTempActorHandler.Data.Email != "")
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Email;
                    rowNumber++;
                }

                // The org-number line gets a register suffix. RegistratedCompany adds the VAT and
                // register texts; otherwise the NorwegianRegisteredCompany flag decides, and when
                // that flag is null the register is asked through a new MainWebService call for
                // this business.
                if (_businessTempActorHandler.Data.OrgNo != "")
                {
                    vPrintLine[rowNumber] = Properties.Resources.ResText_OrgNo + ": " +
                        _businessTempActorHandler.Data.OrgNo;
                    if (_businessTempActorHandler.Data.RegistratedCompany)
                    {
                        vPrintLine[rowNumber] = vPrintLine[rowNumber] + " -" + Properties.Resources.prtText_VAT + "- " + Properties.Resources.prtText_CompanyRegister;
                    }
                    else if (!_businessTempActorHandler.Data.NorwegianRegisteredCompany.HasValue)
                    {
                        // Reached only when the stored flag has no value. The answer is used for
                        // this object's line and is not written back to the business data.
                        MainWebService _mainWebService = new MainWebService();
                        bool isRegistered = _mainWebService.IsNorwegianRegisteredCompany(_businessTempActorHandler.Data.ActorID);
                        if (isRegistered)
                            vPrintLine[rowNumber] += " - " + Properties.Resources.prtText_CompanyRegister;
                    }
                    else if (_businessTempActorHandler.Data.NorwegianRegisteredCompany.Value)
                    {
                        vPrintLine[rowNumber] += " - " + Properties.Resources.prtText_CompanyRegister;
                    }

                    rowNumber++;
                }



                for (int i = rowNumber; i < vPrintLine.GetUpperBound(0); i++)
                {
                    vPrintLine[i] = "";
                }

            }

            /// <summary>
            /// Same business source as the one-id constructor, but each group can be excluded
            /// through PrintInfoProperty flags, and the org-number line gets no register suffix.
            /// Example: excluding Email and OrgNo prints only the name, profession, address, postal
            /// and phone lines.
            /// </summary>
            public GetPrintInfo(int businessActorID, PrintInfoProperty propertiesToExclude)
            {
                _businessTempActorHandler = new BusinessHandler(businessActorID);
                _enterpriseTempActorHandler = new EnterpriseHandler(_businessTempActorHandler.Data.Enterprise_ID);
                vPrintLogo = _businessTempActorHandler.Data.LogoType;

                short rowNumber = 0;
                // (flag & exclude) != flag is true when the flag is absent from the exclusion
                // mask. Excluding Company also drops the profession line nested under it.
                if ((PrintInfoProperty.Company & propertiesToExclude) != PrintInfoProperty.Company)
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.CompanyName;
                    rowNumber++;
                    if (_businessTempActorHandler.Data.Profession != "")
                    {
                        vPrintLine[rowNumber] = _businessTempActorHandler.Data.Profession;
                        rowNumber++;
                    }
                }

                if (((PrintInfoProperty.Address1 & propertiesToExclude) != PrintInfoProperty.Address1) && (_businessTempActorHandler.Data.Address1 != ""))
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Address1;
                    rowNumber++;
                }

                if (((PrintInfoProperty.Address2 & propertiesToExclude) != PrintInfoProperty.Address2) && (_businessTempActorHandler.Data.Address2 != ""))
                {

                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Address2;
                    rowNumber++;
                }

                // The PostalCode flag governs the combined postal-code and city line.
                if ((PrintInfoProperty.PostalCode & propertiesToExclude) != PrintInfoProperty.PostalCode)
                {
                    if (_businessTempActorHandler.Data.PostalCode != "" || _businessTempActorHandler.Data.City != "")
                    {
                        vPrintLine[rowNumber] = _businessTempActorHandler.Data.PostalCode + " " + _businessTempActorHandler.Data.City;
                        rowNumber++;
                    }
                }

                if (((PrintInfoProperty.Phone & propertiesToExclude) != PrintInfoProperty.Phone) && (_businessTempActorHandler.Data.PhoneWork != ""))
                {
                    vPrintLine[rowNumber] = Properties.Resources.ResText_Phone + _businessTempActorHandler.Data.PhoneWork;

                    if (_businessTempActorHandler.Data.PhoneFax != "")
                    {
                        vPrintLine[rowNumber] = vPrintLine[rowNumber] + ", " + Properties.Resources.ResText_Fax + _businessTempActorHandler.Data.PhoneFax;
                    }
                    rowNumber++;
                }
                if (((PrintInfoProperty.Email & propertiesToExclude) != PrintInfoProperty.Email) && (_businessTempActorHandler.Data.Email != ""))
                {
                    vPrintLine[rowNumber] = _businessTempActorHandler.Data.Email;
                    rowNumber++;
                }

                if (((PrintInfoProperty.OrgNo & propertiesToExclude) != PrintInfoProperty.OrgNo) && (_businessTempActorHandler.Data.OrgNo != ""))
                {
                    vPrintLine[rowNumber] = Properties.Resources.ResText_OrgNo + ": " +
                        _businessTempActorHandler.Data.OrgNo;


                    rowNumber++;
                }

                for (int i = rowNumber; i < vPrintLine.GetUpperBound(0); i++)
                {
                    vPrintLine[i] = "";
                }



            }

            /// <summary>
            /// Line1 to Line10 return slots 0 to 9 of the packed array; LogoType returns the
            /// business logo read in the constructor.
            /// </summary>
            public Image LogoType
            {
                get
                {
                    return vPrintLogo;
                }
            }

            public string Line1
            {
                get
                {
                    return vPrintLine[0];
                }
            }

            public string Line2
            {
                get
                {
                    return vPrintLine[1];
                }
            }

            public string Line3
            {
                get
                {
                    return vPrintLine[2];
                }
            }

            public string Line4
            {
                get
                {
                    return vPrintLine[3];
                }
            }

            public string Line5
            {
                get
                {
                    return vPrintLine[4];
                }
            }

            public string Line6
            {
                get
                {
                    return vPrintLine[5];
                }
            }

            public string Line7
            {
                get
                {
                    return vPrintLine[6];
                }
            }

            public string Line8
            {
                get
                {
                    return vPrintLine[7];
                }
            }

            public string Line9
            {
                get
                {
                    return vPrintLine[8];
                }
            }

            public string Line10
            {
                get
                {
                    return vPrintLine[9];
                }
            }
        }

        /// <summary>
        /// Lets business-layer code log e-mail audit events. Each call records the active employee
        /// and business with the given patient and e-mail id at Notice severity, and goes through
        /// AuditAddRecord, so nothing is written when no audit handler is assigned.
        /// </summary>
        public class AuditService : IAuditService
        {
            public void Log(AuditEvent auditEvent, string text, int patientId, int emailId)
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                OpusAuditEventArgs arg = new OpusAuditEventArgs(opusGlobal.ActiveEmployee.ActorID, opusGlobal.ActiveBusiness.ActorID, patientId, AuditTable.Email, emailId, 0,
                    AuditType.Email, auditEvent, AuditSeverity.Notice, text, false);
                opusGlobal.AuditAddRecord(null, arg);
            }
        }

        /// <summary>
        /// Loads the application-wide license permissions on first read and keeps them for the life
        /// of the singleton; nothing in this class reloads them.
        /// </summary>
        public OPUSPermission  LicensePermissions
        {
            get
            {
                if (_licensePermissions == null)
                {
                    _licensePermissions = new OPUSPermission();
                    _licensePermissions.LoadApplicationPermission();
                }
                return _licensePermissions;
            }
        }

        /// <summary>
        /// Returns a new AuditService on each call. The service holds no state and reads the
        /// singleton when it logs.
        /// </summary>
        public IAuditService CreateAuditService()
        {
            return new AuditService();
        }

        /// <summary>
        /// Protected, so outside code reaches the object only through Instance(). Subscribing here
        /// means the broker holds a reference to the singleton from its creation.
        /// </summary>
        protected OpusGlobal()
        {
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().AddSubscriber(this);
        }

        /// <summary>
        /// Throws when nobody listens, so an image that arrives before a form has subscribed raises
        /// an ApplicationError rather than being dropped.
        /// </summary>
        public void OnVisiQuickImageReceived(object sender, string fileName, string fileFormat)
        {
            if (this.VisiQuickImageReceived != null)
            {
                this.VisiQuickImageReceived(sender, new OpusVisiQuickImageReceivedEventArgs(fileName, fileFormat));
                return;
            }

            throw new OpusException("No delegate on VisiQuickImageReceived in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Answers broker messages by type test; each block acts only on its own args type. Several
        /// blocks fill fields on the args object, which the poster reads back after PostMessage
        /// returns.
        /// </summary>
        public void OnMessagePosted(object sender, EventArgs e)
        {
             // A connection controller being set up receives the current LoginInfo, which is null
             // before login and after Logout.
             InitBLEventArgs initBLEventArgs = e as InitBLEventArgs;
             if (initBLEventArgs != null)
            {
                initBLEventArgs.ConnectionController.LoginInfo = this.LoginInfo;
            }

            // A new FileController (022) asks for its file provider and viewer: the files the user picks, and the main
            // window's file management.
            FileController fileController = sender as FileController;
            // The user-name callback is a lambda, so the provider reads ActiveEmployee at the
            // moment it needs the name, not when the provider is attached.
            if (e is AttachFileProviderEventArgs && fileController != null)
            {
                fileController.FileProvider = new OPUS.BusinessLogic.Interfaces.OpenFileDialogProvider(() => ActiveEmployee.DisplayedFirstNameLastName);
                if (DelFileViewer != null)
                    fileController.FileViewer = DelFileViewer();
            }

            ShowWarningEventArgs warningArgs = e as ShowWarningEventArgs;
            // Warnings are shown only if UserMessage_ShowWarning is assigned; otherwise the
            // message is not displayed.
            if (warningArgs != null && UserMessage_ShowWarning != null)
            {
                UserMessage_ShowWarning(warningArgs.WarningMessage);
            }

            RequestPrintExternalMessageEventArgs printExternalMessage = e as RequestPrintExternalMessageEventArgs;
            if (printExternalMessage != null)
            {
                // OnPrintExternalMessage throws when no print handler is subscribed, so that
                // exception reaches whoever posted the message.
                OnPrintExternalMessage(sender, printExternalMessage);
            }
            RequestPrintPatientInfoEventArgs requestPrintPatientInfo = e as RequestPrintPatientInfoEventArgs;
            if (requestPrintPatientInfo != null)
            {
                OnPrintPatientInfo(sender, requestPrintPatientInfo);
            }
            // Help > Contents and F1 (the main window, 006's pediatric statistics, 007's oral-health report): the manual.
            HelpRequestedEventArgs help = e as HelpRequestedEventArgs;
            if (help != null)
            {
                // sender is passed on as a Control, so a sender that is not a Control arrives as
                // null.
                HelpActivator.ShowHelp(sender as Control, help.TopicId);
            }

            // The business layer's questions for the session (022's OpusInformation, SettingController's owners, the
            // journal lines of JournalController and SveaFinansController, 006's message centre): the active ids and the
            // program's version, read back from the args when PostMessage returns.
            // A business or employee not chosen yet stays 0: a new handler would load its permissions from the server.
            OpusGlobalEventArgs activeIDs = e as OpusGlobalEventArgs;
            if (activeIDs != null)
            {
                activeIDs.ActiveEnterpriseID = ActiveEnterprise.ActorID;
                activeIDs.ActiveBusinessID = _activeBusinessHandler == null ? 0 : ActiveBusiness.ActorID;
                activeIDs.ActiveBusinessBLID = _activeBusinessHandler == null ? 0 : ActiveBusiness.BLID;
                activeIDs.ActiveEmployeeID = _activeEmployeeHandler == null ? 0 : ActiveEmployee.ActorID;
                activeIDs.ActiveEmployeeLicenceID = _activeEmployeeHandler == null ? 0 : ActiveEmployee.ELID;
                // These entities are read through their getters, which substitute empty objects.
                // An unchosen customer, user, team, computer, room or office is therefore reported
                // with the empty object's id.
                activeIDs.ActiveCustomerID = ActiveCustomer.ActorID;
                activeIDs.ActiveUserID = ActiveUser.UserID;
                activeIDs.ActiveTeamID = ActiveTeam.TeamID;
                activeIDs.ActiveComputerID = ActiveComputer.ComputerID;
                activeIDs.ActiveRoomID = ActiveRoom.RoomID;
                activeIDs.ActiveOfficeID = ActiveOffice.OfficeID;
            }
            RequestUserIDsEventArgs userIDs = e as RequestUserIDsEventArgs;
            if (userIDs != null)
            {
                userIDs.Customer_ID = ActiveCustomer.ActorID;
                userIDs.Employee_ID = _activeEmployeeHandler == null ? 0 : ActiveEmployee.ActorID;
                userIDs.Business_ID = _activeBusinessHandler == null ? 0 : ActiveBusiness.ActorID;
                userIDs.User_ID = ActiveUser.UserID;
            }
            RequestOpusVersionEventArgs opusVersion = e as RequestOpusVersionEventArgs;
            if (opusVersion != null)
            {
                // App.MinorType is what is reported as the version, alongside the economy type.
                opusVersion.Version = App.MinorType;
                opusVersion.EconomyType = App.EconomyType;
            }
        }

        /// <summary>
        /// Returns true once no handler has vetoed, even if closing the main form threw, because
        /// that exception is swallowed. With no main form it still returns true without closing
        /// anything.
        /// </summary>
        public bool ExitApplication(object sender)
        {
            bool res = false;

            CancelEventArgs e = new CancelEventArgs(false);
            if (OKToExitApplication != null)
            {
                OKToExitApplication(sender, e);
            }
            if (!e.Cancel)
            {
                try
                {
                    if (App.MainForm != null)
                    {
                        App.MainForm.Close();
                    }
                }
                catch { }

                res = true;
            }
            return res;

        }

        #region Syncing

        /// <summary>
        /// Creates the Communication object on first use. If construction throws, the field stays
        /// null and the exception propagates, so a later read tries again.
        /// </summary>
        public Communication OpusMessenger
        {
            get
            {
                if (this._communication == null)
                {
                    try
                    {
                        this._communication = new Communication();
                    }
                    catch (Exception ex)
                    {
                        this._communication = null;
                        throw ex;
                    }
                }
                return this._communication;
            }
        }
        #endregion

        #region AllChanged

        /// <summary>
        /// The patient Refresh... methods only relay their event with EventArgs.Empty; none of them
        /// reloads data itself.
        /// </summary>
        public void RefreshPatientAppointments(object sender)
        {
            if (this.PatientAppointmentsRefreshed != null)
            {
                this.PatientAppointmentsRefreshed(sender, EventArgs.Empty);
            }
        }

        public void RefreshCustomerHasInvoice(object sender)
        {
            if (this.CustomerHasInvoiceRefreshed != null)
            {
                this.CustomerHasInvoiceRefreshed(sender, EventArgs.Empty);
            }
        }

        public void RefreshCustomerHasWaitingList(object sender)
        {
            if (this.CustomerHasWaitingList != null)
            {
                this.CustomerHasWaitingList(sender, EventArgs.Empty);
            }
        }

        public void RefreshPatientExaminationDate(object sender)
        {
            if (this.PatientExaminationDateRefreshed != null)
            {
                this.PatientExaminationDateRefreshed(sender, EventArgs.Empty);
            }
        }

        public void RefreshPatientBWDate(object sender)
        {
            if (this.PatientBWDateRefreshed != null)
            {
                this.PatientBWDateRefreshed(sender, EventArgs.Empty);
            }
        }

        public void RefreshPatientOPGDate(object sender)
        {
            if (this.PatientOPGDateRefreshed != null)
            {
                this.PatientOPGDateRefreshed(sender, EventArgs.Empty);
            }
        }

        public void RefreshPatienXRayDate(object sender)
        {
            if (PatientXRayDateRefreshed != null)
            {
                this.PatientXRayDateRefreshed(sender, EventArgs.Empty);
            }
        }

        public void RefreshPatientRecall(object sender)
        {
            if (this.PatientRecallRefreshed != null)
            {
                this.PatientRecallRefreshed(sender, EventArgs.Empty);
            }
        }

        /// <summary>
        /// After the OKToRefreshOffices veto, drops the DSControlFiller cache and raises
        /// OfficesRefreshed. The cache is dropped before the event, so handlers reading
        /// DSControlFiller trigger a full reload through GetMainDataControlFiller.
        /// </summary>
        public void RefreshOffices(object sender)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshOffices != null)
            {
                OKToRefreshOffices(sender, e);
            }
            if (!e.Cancel)
            {
                _dsControlFiller = null;

                if (OfficesRefreshed != null)
                {
                    OfficesRefreshed(sender, EventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// Same veto, cache drop and event as RefreshOffices, for businesses. Each of the five list
        /// refreshes drops the whole cache, not only its own table.
        /// </summary>
        public void RefreshBusinesses(object sender)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshBusinesses != null)
            {
                OKToRefreshBusinesses(sender, e);
            }
            if (!e.Cancel)
            {
                _dsControlFiller = null;
                if (BusinessesRefreshed != null)
                {
                    BusinessesRefreshed(sender, EventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// Same veto, cache drop and event for employees.
        /// </summary>
        public void RefreshEmployees(object sender)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshEmployees != null)
            {
                OKToRefreshEmployees(sender, e);
            }
            if (!e.Cancel)
            {
                _dsControlFiller = null;
                if (EmployeesRefreshed != null)
                {
                    EmployeesRefreshed(sender, EventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// Same veto, cache drop and event for teams.
        /// </summary>
        public void RefreshTeams(object sender)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshTeams != null)
            {
                OKToRefreshTeams(sender, e);
            }
            if (!e.Cancel)
            {

                _dsControlFiller = null;
                if (TeamsRefreshed != null)
                {
                    TeamsRefreshed(sender, EventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// Same veto, cache drop and event for enterprises.
        /// </summary>
        public void RefreshEnterprises(object sender)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshEnterprises != null)
            {
                OKToRefreshEnterprises(sender, e);
            }
            if (!e.Cancel)
            {
                _dsControlFiller = null;
                if (EnterprisesRefreshed != null)
                {
                    EnterprisesRefreshed(sender, EventArgs.Empty);
                }
            }
        }

        #endregion

        #region Active

        /// <summary>
        /// Reloads the active office. When a veto handler exists, a different actorID cancels at
        /// once, while the same id lets the handlers decide; with no handler, any id is loaded, so
        /// the call can also switch the office. Example: active office 12, handler attached, call
        /// with 15: nothing happens.
        /// </summary>
        public void RefreshActiveOffice(object sender, int actorID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshActiveOffice != null)
            {
                if (actorID == ActiveOffice.OfficeID)
                {
                    OKToRefreshActiveOffice(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                _activeOfficeHandler = new OfficeHandler(actorID);

                // Both 0 and -1 mean no office: the handler is dropped and no refreshed event is
                // raised.
                if (ActiveOffice.OfficeID != 0 && ActiveOffice.OfficeID != -1)
                {
                    if (this.ActiveOfficeRefreshed != null)
                    {
                        this.ActiveOfficeRefreshed(sender, EventArgs.Empty);
                    }
                }
                else
                {
                    _activeOfficeHandler = null;
                }
            }
        }

        /// <summary>
        /// Same id rule as RefreshActiveOffice, but only 0 counts as no business here.
        /// </summary>
        public void RefreshActiveBusiness(object sender, int actorID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshActiveBusiness != null)
            {
                if (actorID == ActiveBusiness.ActorID)
                {
                    OKToRefreshActiveBusiness(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                ActiveBusinessHandler = new BusinessHandler(actorID);
                if (ActiveBusiness.ActorID != 0)
                {
                    if (this.ActiveBusinessRefreshed != null)
                    {
                        this.ActiveBusinessRefreshed(sender, EventArgs.Empty);
                    }
                }
                else
                {
                    ActiveBusinessHandler  = null;
                }
                // Runs after every non-cancelled refresh, found or not, so SMSState is read again
                // for whatever business is now active.
                RefreshSMSState();
            }
        }

        /// <summary>
        /// Same id rule as the other RefreshActive methods. An employee id of 0 after reloading
        /// clears the handler and raises no event.
        /// </summary>
        public void RefreshActiveEmployee(object sender, int actorID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshActiveEmployee != null)
            {
                if (actorID == ActiveEmployee.ActorID)
                {
                    OKToRefreshActiveEmployee(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                ActiveEmployeeHandler = new EmployeeHandler(actorID);
                if (ActiveEmployee.ActorID != 0)
                {
                    if (ActiveEmployeeRefreshed != null)
                    {
                        ActiveEmployeeRefreshed(sender, EventArgs.Empty);
                    }
                }
                else
                {
                    ActiveEmployeeHandler = null;
                }
            }
        }

        /// <summary>
        /// The reload uses the current team's TeamID; teamID takes part only in the veto
        /// comparison. A team that GetTeamById no longer returns is replaced with an empty Team,
        /// and no event fires.
        /// </summary>
        public void RefreshActiveTeam(object sender, int teamID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            // Ensures the comparison below has a Team to read even before any team was chosen.
            if (this._activeTeam == null)
            {
                this._activeTeam = new Team();
            }
            if (OKToRefreshActiveTeam != null)
            {
                if (teamID == _activeTeam.TeamID)
                {
                    OKToRefreshActiveTeam(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                DataSet ds = Instance().MainWebService.GetTeamById(_activeTeam.TeamID);
                if (ds.Tables["Team"].Rows.Count != 0)
                {
                    DataRow row = ds.Tables["Team"].Rows[0];
                    this._activeTeam = new Team(row);
                    if (ActiveTeamRefreshed != null)
                    {
                        ActiveTeamRefreshed(sender, EventArgs.Empty);
                    }

                }
                else
                {
                    this._activeTeam = new Team();
                }
            }
        }

        #region Customer

        /// <summary>
        /// Refreshes with AllIsChanged, the broadest change type.
        /// </summary>
        public void RefreshActiveCustomer(object sender)
        {
            RefreshActiveCustomer(sender, enumCustomerChangedType.AllIsChanged);
        }

        /// <summary>
        /// Reloads the current customer by its own ActorType and ActorID; with no id parameter,
        /// OKToRefreshActiveCustomer is always asked. If the reloaded customer has ActorID 0, the
        /// handler is cleared and listeners get no event. The performance log marks start and end.
        /// </summary>
        public void RefreshActiveCustomer(object sender, enumCustomerChangedType changeType)
        {
            PerformanceLogger.Instance.LogPerformance("OpusGlobal_RefreshActiveCustomer",
                "Start", "RefreshActiveCustomer");
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshActiveCustomer != null)
            {
                OKToRefreshActiveCustomer(sender, e);
            }
            if (!e.Cancel)
            {
                // GetCustomer chooses PatientHandler or CustomerHandler by type, so the refreshed
                // handler keeps the same kind as before.
                ActiveCustomerHandler = GetCustomer(ActiveCustomer.ActorType, ActiveCustomer.ActorID);
                if (ActiveCustomer.ActorID != 0)
                {
                    if (ActiveCustomerRefreshed != null)
                    {
                        ActiveCustomerRefreshed(sender, new OpusCustomerChangedEventArgs(false, changeType));
                    }
                }
                else
                {
                    ActiveCustomerHandler = null;
                }
            }
            PerformanceLogger.Instance.LogPerformance("OpusGlobal_RefreshActiveCustomer",
                "End", "RefreshActiveCustomer");
        }

        #endregion 

        /// <summary>
        /// Same id rule as the other RefreshActive methods; an enterprise id of 0 after reloading
        /// clears the handler.
        /// </summary>
        public void RefreshActiveEnterprise(object sender, int actorID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToRefreshActiveEnterprise != null)
            {
                if (actorID == ActiveEnterprise.ActorID)
                {
                    OKToRefreshActiveEnterprise(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                ActiveEnterpriseHandler = new EnterpriseHandler(actorID);
                if (ActiveEnterprise.ActorID != 0)
                {
                    if (ActiveEnterpriseRefreshed != null)
                    {
                        ActiveEnterpriseRefreshed(sender, EventArgs.Empty);
                    }
                }
                else
                {
                    ActiveEnterpriseHandler = null;
                }
            }
        }

        /// <summary>
        /// Reloads the current user row by _activeUser.UserID; userID is used only in the veto
        /// comparison. Unlike teams and rooms, a user row that is not found leaves the old user in
        /// place.
        /// </summary>
        public void RefreshActiveUser(object sender, int userID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (this._activeUser == null)
            {
                this._activeUser = new User();
            }
            if (OKToRefreshActiveUser != null)
            {
                if (userID == _activeUser.UserID)
                {
                    OKToRefreshActiveUser(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                DataSet ds = Instance().MainWebService.GetUserById(_activeUser.UserID);
                if (ds.Tables["User"].Rows.Count != 0)
                {
                    DataRow row = ds.Tables["User"].Rows[0];
                    _activeUser = null;
                    GC.Collect();
                    this._activeUser = new User(row);
                    if (ActiveUserRefreshed != null)
                    {
                        ActiveUserRefreshed(sender, EventArgs.Empty);
                    }

                }


            }
        }

        /// <summary>
        /// Same pattern as RefreshActiveTeam: reloads by the current RoomID, falls back to an empty
        /// Room when the row is gone, and raises the event only when the room is found.
        /// </summary>
        public void RefreshActiveRoom(object sender, int roomID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (this._activeRoom == null)
            {
                this._activeRoom = new Room();
            }
            if (OKToRefreshActiveRoom != null)
            {
                if (roomID == _activeRoom.RoomID)
                {
                    OKToRefreshActiveRoom(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {
                DataSet ds = Instance().MainWebService.GetRoomById(_activeRoom.RoomID);
                if (ds.Tables["Room"].Rows.Count > 0)
                {
                    DataRow row = ds.Tables["Room"].Rows[0];
                    this._activeRoom = new Room(row);
                    if (ActiveRoomRefreshed != null)
                    {
                        ActiveRoomRefreshed(sender, EventArgs.Empty);
                    }
                }
                else
                {
                    this._activeRoom = new Room();
                }

            }
        }

        /// <summary>
        /// Same as RefreshActiveRoom, for the computer; the room and office are not touched.
        /// </summary>
        public void RefreshActiveComputer(object sender, int computerID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (this._activeComputer == null)
            {
                this._activeComputer = new Computer();
            }
            if (OKToRefreshActiveComputer != null)
            {
                if (computerID == _activeComputer.ComputerID)
                {
                    OKToRefreshActiveComputer(sender, e);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            if (!e.Cancel)
            {

                DataTable dt = Instance().MainWebService.GetComputerById(_activeComputer.ComputerID).Tables["Computer"];
                if (dt.Rows.Count != 0)
                {
                    DataRow row = dt.Rows[0];
                    this._activeComputer = new Computer(row);
                    if (ActiveComputerRefreshed != null)
                    {
                        ActiveComputerRefreshed(sender, EventArgs.Empty);
                    }
                }
                else
                {
                    this._activeComputer = new Computer();
                }

            }
        }

        private void SetLatestCustomers()
        {
            OpusSetting oSetting = new OpusSetting(false);
            GroupSetting gSetting = oSetting.GetSettingGroup(400);
            object[] row = new object[10];
            // The entry is the ActorID, a semicolon, then the customer number, a space and the
            // displayed name, as in "512;1042 " followed by the name.
            string tempValue = ActiveCustomer.ActorID.ToString() + ";" + ActiveCustomer.CustomerNumber.ToString() + " " + ActiveCustomer.DisplayedName;
            // For an address-protected customer the name is replaced by the protection text, so
            // this entry holds no name.
            if (OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(ActiveCustomer.AddressProtection))
            {
                tempValue = ActiveCustomer.ActorID.ToString() + ";" + ActiveCustomer.CustomerNumber.ToString() + " " + OPUS.BusinessLogic.Helpers.AddressProtection.GetAddressProtectionText();
            }
            row[0] = tempValue;
            // The old values are copied out first because the second loop writes into the same
            // group.
            for (int i = 1; i <= 9; ++i)
            {
                row[i] = gSetting[i].Value;
            }
            for (int i = 0; i < 10; ++i)
            {
                gSetting[i + 1].Value = row[i];
            }
            oSetting.SaveSettingGroup(gSetting);
        }

        /// <summary>
        /// Only Sweden and Norway read setting group 1000, code 13; elsewhere, and when the setting
        /// is null, customer changes are allowed. The setting value is cast straight to bool.
        /// </summary>
        public bool IsCustomerChangeDisabledInElderix()
        {
            OpusCountry country = Instance().App.Country;
            if (country == OpusCountry.Sweden || country == OpusCountry.Norway)
            {
                OpusSetting oSetting = new OpusSetting(false);
                object v8CustomerChangeDisabled = oSetting.GetSetting(1000, 13);

                if (v8CustomerChangeDisabled != null && (bool)v8CustomerChangeDisabled)
                    return true;
            }

            return false;
        }


        // 055's frmWatchList calls it without doNotShowMsgCustomerNotFound: the message is shown then.
        public bool ChangeActiveCustomer(object sender, int actorID, bool activateProvider, bool doNotShowMsgCustomerNotFound = false, bool v8CustomerChange = false)
        {
            // Passes ActorType.None so the type is looked up from the id, and passes
            // activatedFromMessageCentral as false.
            return ChangeActiveCustomer(sender, ActorType.None, actorID, activateProvider, doNotShowMsgCustomerNotFound, v8CustomerChange, false);
        }


        /// <summary>
        /// Returns true to block the change. When FM shows a different patient and its process has
        /// a main window, the user is asked, and No blocks; otherwise, or on Yes, the FM window is
        /// closed through CloseFMWindow. Example: FMPatientId 40, new actor 41, FM open, answer
        /// Yes: FM closes and false is returned.
        /// </summary>
        private bool IsDifferentPatientOpenInFM(int actorId)
        {
            var selectedFMPatientId = Instance().FMPatientId;
            if (selectedFMPatientId != 0 && selectedFMPatientId != actorId)
            {
                // Only the first process found is inspected. A process without a main window
                // handle counts as not showing FM, and the window is closed without asking.
                var fmProcesses = System.Diagnostics.Process.GetProcessesByName("FM.Client.App");
                if (fmProcesses.Length != 0 && fmProcesses[0].MainWindowHandle != IntPtr.Zero)
                {
                    if (UserMessage_ShowWarningQuestion(Properties.Resources.FMCustomerChangeQuestion) == System.Windows.Forms.DialogResult.No)
                        return true;
                }

                //Close FM window 
                CloseFMWindow(this, new EventArgs());
            }

            return false;
        }

        /// <summary>
        /// Acts only for an active patient while SFM is active. With a patient ticket and actor id
        /// it registers new prescriptions and cave data, then looks up unresolved tasks for that
        /// ticket; without them it checks by ActorGuid. hasTask is written only when opusExit is
        /// false, and on exit the task button is reset to black instead.
        /// </summary>
        public void SFMRefreshRegistrations(SfmController sfmController, object sender, ref bool hasTask, bool opusExit = false)
        {
            if (ActiveCustomer.ActorID != 0 && ActiveCustomer.ActorType == ActorType.Patient && sfmController.IsActive())
            {
                var patientTicket = sfmController.GetPatientTicket();
                int? patientActorId = sfmController.GetPatientActorId();
                if (!string.IsNullOrEmpty(patientTicket) && patientActorId.HasValue)
                {
                    // Convert.ToInt32 on the nullable int yields the value already checked through
                    // HasValue.
                    SFMRegisterPrescription(sfmController, patientTicket, Convert.ToInt32(patientActorId));
                    SFMRegisterCave(sender, new OpusSFMNRegisterCaveEventArgs(sfmController, patientTicket, Convert.ToInt32(patientActorId)));
                    if(!opusExit)
                        hasTask = SFMCheckUnresolvedTaskWithTicket(sfmController, patientTicket);
                }
                else
                {
                    if (!opusExit)
                        hasTask = SFMCheckUnresolvedTaskWithoutTicket(sfmController);
                    else
                        TaskButtonChangeColor(false);
                }
            }
            else
            {
                TaskButtonChangeColor(false);
            }
        }

        /// <summary>
        /// Registers new prescriptions under the active user and business license id, then audits
        /// each returned journal id.
        /// </summary>
        private void SFMRegisterPrescription(SfmController sfmController, string patientTicket, int patientActorId)
        {
            ArrayList journalIds = sfmController.RegisterNewPrescriptions(patientTicket, patientActorId, ActiveUser.UserID, ActiveBusiness.BLID);
            //Audit Add Record
            SFMAuditAddRecordNewPrescription(journalIds, patientActorId);
        }

        /// <summary>
        /// Shows the API response status to the user and colours the task button before returning
        /// the answer.
        /// </summary>
        private bool SFMCheckUnresolvedTaskWithTicket(SfmController sfmController, string patientTicket)
        {
            var response = new BusinessLogic.Entities.SFM.Response();
            var hasUnresolvedTask = sfmController.HasPatientUnresolvedTask(patientTicket, ref response);
            sfmController.DisplayApiCallResponseStatus(response);
            TaskButtonChangeColor(hasUnresolvedTask);

            return hasUnresolvedTask;
        }

        /// <summary>
        /// The lookup needs HasAccessToPatientData; without it the answer is false and the button
        /// turns black. The active customer's ActorGuid column must hold a Guid, since it is cast
        /// directly.
        /// </summary>
        private bool SFMCheckUnresolvedTaskWithoutTicket(SfmController sfmController)
        {
            var hasUnresolvedTask = false;

            if (sfmController.HasAccessToPatientData)
            {
                var response = new OPUS.BusinessLogic.Entities.SFM.Response();
                hasUnresolvedTask = sfmController.HasPatientUnresolvedTask((System.Guid)ActiveCustomer.drActor["ActorGuid"], ref response);
                sfmController.DisplayApiCallResponseStatus(response);
            }

            TaskButtonChangeColor(hasUnresolvedTask);

            return hasUnresolvedTask;
        }

        /// <summary>
        /// Checks every unresolved task for the provider's HPR rather than for one patient. A null
        /// or inactive controller, or no data access, gives false and a black button.
        /// </summary>
        public bool SFMCheckAllTasks(SfmController sfmController)
        {
            bool hasUnresolvedTask = false;

            if (sfmController != null && sfmController.IsActive() && sfmController.HasAccessToPatientData)
            {
                var response = new OPUS.BusinessLogic.Entities.SFM.Response();
                hasUnresolvedTask = sfmController.HasUnresolvedTask(ref response, sfmController.ProviderTokenInfo.HPR);
                sfmController.DisplayApiCallResponseStatus(response);
            }

            TaskButtonChangeColor(hasUnresolvedTask);

            return hasUnresolvedTask;
        }

        /// <summary>
        /// Blue means pending tasks and black means none. SetSFMNotificationColor throws when its
        /// delegate is unassigned, so this also relies on DelSFMNotificationColor.
        /// </summary>
        private void TaskButtonChangeColor(bool hasTask)
        {
            if (hasTask)
            {
                OpusSFMNotificationColorEventArgs args = new OpusSFMNotificationColorEventArgs(Color.Blue);
                SetSFMNotificationColor(this, args);
            }
            else
            {
                OpusSFMNotificationColorEventArgs args = new OpusSFMNotificationColorEventArgs(Color.Black);
                SetSFMNotificationColor(this, args);
            }
        }

        /// <summary>
        /// Order matters: the Norway FM and SFM checks run first, against the still-active previous
        /// patient. Then come the Elderix lock, the veto event, the missing customer number, address
        /// protection, the protected flag, view permissions or emergency access, and finally record
        /// lock. Each step can cancel; activation happens in DoActivateCustomer.
        /// </summary>
        public bool ChangeActiveCustomer(object sender, ActorType actorType, int actorID, bool activateProvider, bool doNotShowMsgCustomerNotFound, bool v8CustomerChange = false, bool activatedFromMessageCentral = false)
        {

            // Norway only: the FM and SFM work comes first, and either can end the change before
            // any veto or permission check runs.
            if (Instance().App.Country == OpusCountry.Norway)
            {
                if (IsDifferentPatientOpenInFM(actorID))
                    return false;
                
                //Get fresh tokens
                var hasUnresolvedTask = false;
                // GetSfmController throws without DelGetSfmController. The controller is passed on
                // even when inactive, in which case SFMRefreshRegistrations only resets the task
                // button.
                var sfmController = GetSfmController(null, null);
                SFMRefreshRegistrations(sfmController, this, ref hasUnresolvedTask);

                // A pending task on the still-active patient offers to open SFM. Yes opens it and
                // abandons the change; No carries on with the new patient.
                if (hasUnresolvedTask)
                {
                    string patientHasTaskText = string.Format(Properties.Resources.SFM_QuestionPatientHasUnresolvedTask, ActiveCustomer.DisplayedName, ActiveCustomer.DisplayedPersonalNo);
                    var result = UserMessage_ShowQuestion(patientHasTaskText);
                    if (result == DialogResult.Yes)
                    {
                        //Open SFM
                        DelStartSFM(sender, EventArgs.Empty);
                        return false;
                    }
                }
                else
                {
                    //Find open tasks
                    SFMCheckAllTasks(sfmController);
                }
            }

            // actorID 0 (clearing the customer) is always allowed, even when customer change is
            // disabled in Elderix.
            if (actorID != 0 && IsCustomerChangeDisabledInElderix() && !v8CustomerChange)
            {
                UserMessage_ShowInformation(Properties.Resources.CustomerChangeIsNotAllowed);
                return false;
            }

            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("ChangeActiveCustomer called: ", "Customer id = " + actorID, "ChangeActiveCustomer");
            // customerChangeOk becomes the return value. Each check below can set it to false, and
            // later checks test it, so a refusal stops further activation.
            var customerChangeOk = true;

            var e = new CancelEventArgs(false);
            if (OKToChangeActiveCustomer != null)
            {
                OKToChangeActiveCustomer(sender, e);
            }

            // A veto returns false without showing any message.
            if (e.Cancel)
            {
                customerChangeOk = false;
            }
            else if (actorID != 0)
            {
                // Audits only when a real customer is chosen that differs from the active one.
                // Example: active 0, new 512: audit; active 512, new 512: no audit; new -3: no
                // audit.
                var doAudit = false;
                if (actorID > 0 && ActiveCustomer.ActorID <= 0 || actorID > 0 && actorID != ActiveCustomer.ActorID)
                {
                    doAudit = true;
                }

                //GET ACTORTYPE
                CustomerHandler newActiveCustomerHandler;
                // ActorType.None comes from the int-only overload; the type is then fetched from
                // MainWebService before the handler class is chosen.
                if (actorType == ActorType.None)
                {
                    actorType = GetActorType(actorID);
                    newActiveCustomerHandler = GetCustomer(actorType, actorID);
                }
                else
                {
                    newActiveCustomerHandler = GetCustomer(actorType, actorID);
                }

                OPUS.Data.Main.Customer newActiveCustomer = newActiveCustomerHandler.Data;
                // Data with ActorID 0 means the id was not found; that path only warns.
                if (newActiveCustomer.ActorID != 0)
                {
                    if (newActiveCustomer.CustomerNumber != 0)
                    {
                        customerChangeOk = true;
                    }
                    else
                    {
                        // A customer without a number may be given one. Yes asks MainWebService
                        // for a new number, and a 0 result means none could be issued, so the
                        // change fails. The form refresh afterwards runs whatever the result.
                        string question = Properties.Resources.ResText_NoCustomerNo.Replace(@"\n", "\n");
                        if (UserMessage_ShowQuestion(question) == DialogResult.Yes)
                        {
                            int newCustomerNo = MainWebService.CreateNewCustomerNo(actorType, actorID, newActiveCustomer.RespEmployee_ID, true);

                            if (newCustomerNo == 0)
                            {
                                UserMessage_ShowInformation(Properties.Resources.ResText_PatientNumbers);
                                customerChangeOk = false;
                            }
                            else
                            {
                                // The new number is written into the loaded data so the view
                                // checks below, which need a non-zero number, let the customer
                                // through.
                                newActiveCustomer.CustomerNumber = newCustomerNo;
                                customerChangeOk = true;
                            }
                            DoRefreshAllForms(this);
                        }
                        else
                        {
                            e.Cancel = true;
                            customerChangeOk = false;
                        }
                    }

                    //Log if patient has address protection and display dialog (Swedish rules)
                    if (actorType == ActorType.Patient && OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(newActiveCustomer.AddressProtection))
                    {
                        // AddressProtectionLogin decides. On success the selection is audited as a
                        // warning, the customer is activated if not already active, and the
                        // customer is refreshed; the checks below still run afterwards.
                        if (AddressProtectionLogin(newActiveCustomer.ActorID))
                        {
                            AuditAddRecord(null, new OpusAuditEventArgs(Instance().ActiveEmployee.ActorID, Instance().ActiveBusiness.ActorID, newActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0, AuditType.ActivateActor, AuditEvent.SelectedPatientAddressProtection, AuditSeverity.Warning, "PatientID " + newActiveCustomer.ActorID + " Selected with code 6/7", false));
                            if (Instance().ActiveCustomer.ActorID != newActiveCustomer.ActorID)
                            {
                                DoActivateCustomer(sender, newActiveCustomerHandler, activateProvider, v8CustomerChange, doAudit, activatedFromMessageCentral);
                            }

                            RefreshActiveCustomer(this);
                            Instance().DoRefreshDentalForms(this);

                            customerChangeOk = true;
                        }
                        else
                        {
                            e.Cancel = true;
                            customerChangeOk = false;
                        }
                    }

                    // Protected customers need a password: the active user's with View_Protected,
                    // otherwise the responsible employee's. No responsible employee lets the user
                    // in, and an unassigned password delegate leaves access false. Example: no
                    // View_Protected, RespEmployee_ID 0, CheckEmployeePassword assigned: access is
                    // granted without a prompt.
                    if (customerChangeOk && newActiveCustomer.Protected)
                    {
                        bool hasAccess = false;
                        if (Instance().Permission.HasAccess(Entity.Customer, OPUS.Main.Permission.View_Protected))
                        {
                            if (CheckActiveUserPassword != null)
                            {
                                hasAccess = CheckActiveUserPassword();
                            }
                        }
                        else
                        {
                            if (CheckEmployeePassword != null)
                            {
                                if (newActiveCustomer.RespEmployee_ID > 0)
                                {
                                    hasAccess = CheckEmployeePassword(newActiveCustomer.RespEmployee_ID);
                                }
                                else
                                {
                                    hasAccess = true;
                                }
                            }
                        }
                        if (hasAccess)
                        {
                            customerChangeOk = true;
                        }
                        else
                        {
                            e.Cancel = true;
                            customerChangeOk = false;
                        }
                    }

                    // View permissions are checked from widest to narrowest: All, then the
                    // region (district) of the responsible business, then own business, else only
                    // patients of an employee linked to the user. Region and own scopes also admit
                    // patients with matching external messages. Non-patient customers always pass.
                    if (customerChangeOk && newActiveCustomer.CustomerNumber != 0)
                    {
                        bool hasAccess = false;
                        if (actorType == ActorType.Patient)
                        {
                            if (Instance().Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.All))
                            {
                                hasAccess = true;
                            }
                            else if (Instance().Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.District))
                            {
                                if (OPUSPermission.IsDistrictConnectedToActiveUser(newActiveCustomer.RespBusiness_ID))
                                {
                                    hasAccess = true;
                                }
                                else
                                {
                                    hasAccess = HasExternalMessages(newActiveCustomer);
                                }
                            }
                            else if (Instance().Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.Own))
                            {
                                if (OPUSPermission.IsBusinessConnectedToActiveUser(newActiveCustomer.RespBusiness_ID))
                                {
                                    hasAccess = true;
                                }
                                else
                                {
                                    hasAccess = HasExternalMessages(newActiveCustomer);
                                }
                            }
                            else
                            {
                                if (OPUSPermission.IsEmployeeConnectedToActiveUser(newActiveCustomer.RespEmployee_ID))
                                {
                                    hasAccess = true;
                                }
                                else
                                {
                                    hasAccess = false;
                                }
                            }
                        }
                        else
                        {
                            hasAccess = true;
                        }

                        // Normal activation. Unlike the address-protection and unlock paths, this
                        // call has no same-id guard, so choosing the customer already active
                        // raises ActiveCustomerChanged and updates the recent list again.
                        if (hasAccess)
                        {
                            DoActivateCustomer(sender, newActiveCustomerHandler, activateProvider, v8CustomerChange, doAudit, activatedFromMessageCentral);
                            customerChangeOk = true;
                        }
                        else if (Instance().Permission.HasAccess(Entity.AccessByEmergency, OPUS.Main.Permission.View_Protected))
                        {
                            if (EmergencyLogin(newActiveCustomerHandler.Data.RespEmployee_ID))
                            {
                                // The right is read again after EmergencyLogin returns. If it no
                                // longer holds, the patient is deselected, a warning is shown and
                                // the failure is audited.
                                if (!Instance().Permission.HasAccess(Entity.AccessByEmergency, OPUS.Main.Permission.View_Protected))
                                {
                                    DeSelectPatient();
                                    UserMessage_ShowWarning(Properties.Resources.ResText_NotRequiredAccess);
                                    AuditAddRecord(null, new OpusAuditEventArgs(Instance().ActiveEmployee.ActorID, Instance().ActiveBusiness.ActorID, Instance().ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0, AuditType.ActivateActor, AuditEvent.SelectedPatientEmergencyFailed, AuditSeverity.Warning, "PatientID " + Instance().ActiveCustomer.ActorID + " Selected Emergency Failed", false));

                                    customerChangeOk = false;
                                    _emergencyLoginActive = false;
                                }

                                if (customerChangeOk)
                                {
                                    // The patient id is taken from the handler's actor row rather
                                    // than from actorID.
                                    int PID = (int)newActiveCustomerHandler.drActor["ActorID"];
                                    // EmergencyLoginReason receives the user id, the patient id,
                                    // the employee license id and the business license id. A false
                                    // result ends the change without activating.
                                    if (EmergencyLoginReason(Instance().ActiveUser.UserID, PID, Instance().ActiveEmployee.ELID, Instance().ActiveBusiness.BLID, newActiveCustomerHandler))
                                    {
                                        _emergencyLoginActive = true;
                                        // This path sets the handler and recent list itself
                                        // instead of calling DoActivateCustomer. It raises
                                        // ActiveCustomerChanged with EmergencyLoginActivated and
                                        // does not activate the SFM patient.
                                        ActiveCustomerHandler = newActiveCustomerHandler;
                                        SetLatestCustomers();

                                        if (ActiveCustomerChanged != null)
                                        {
                                            ActiveCustomerChanged(sender, new OpusCustomerChangedEventArgs(activateProvider, enumCustomerChangedType.EmergencyLoginActivated));
                                        }
                                        if (doAudit)
                                        {
                                            AuditAddRecord(null, new OpusAuditEventArgs(Instance().ActiveEmployee.ActorID, Instance().ActiveBusiness.ActorID, Instance().ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0, AuditType.ActivateActor, AuditEvent.SelectedPatientEmergencyFailed, AuditSeverity.Warning, "PatientID " + Instance().ActiveCustomer.ActorID + " Selected Emergency", false));
                                        }

                                        customerChangeOk = true;
                                    }
                                    else
                                    {
                                        customerChangeOk = false;
                                        _emergencyLoginActive = false;
                                    }
                                }
                            }
                            else
                            {
                                _emergencyLoginActive = false;
                            }
                        }
                        else
                        {
                            // With neither normal nor emergency access, only a warning is shown
                            // and the active customer is not replaced.
                            UserMessage_ShowWarning(Properties.Resources.ResText_NotRequiredAccess);
                        }

                        // Locked customers are unlocked through DelUnLockPatient. After a
                        // successful unlock the customer is activated if not yet active, then
                        // refreshed along with the dental forms.
                        if (customerChangeOk && newActiveCustomer.Locked)
                        {
                            if (UnLockPatient(newActiveCustomer.ActorID))
                            {
                                if (Instance().ActiveCustomer.ActorID != newActiveCustomer.ActorID)
                                {
                                    DoActivateCustomer(sender, newActiveCustomerHandler, activateProvider, v8CustomerChange, doAudit, activatedFromMessageCentral);
                                }
                                RefreshActiveCustomer(this);
                                Instance().DoRefreshDentalForms(this);

                                customerChangeOk = true;
                            }
                            else
                            {
                                e.Cancel = true;
                                customerChangeOk = false;
                            }
                        }
                    }
                    else
                    {
                        // Reached when an earlier step refused, or when the customer still has no
                        // number.
                        e.Cancel = true;
                        customerChangeOk = false;
                    }
                }
                else
                {
                    // Customer not found: a warning is shown unless suppressed. The active
                    // customer stays as it was, and customerChangeOk is still true.
                    if (!doNotShowMsgCustomerNotFound)
                    {
                        UserMessage_ShowWarning(Properties.Resources.ResText_DidNotFindCustomer);
                    }
                }
            }
            else
            {
                // actorID 0 clears the customer. The not-found warning appears here too unless
                // suppressed, and ActiveCustomerChanged fires only when actorType is Patient; a
                // clear through the int-only overload, which passes ActorType.None, raises no
                // event.
                if (!doNotShowMsgCustomerNotFound)
                {
                    UserMessage_ShowWarning(Properties.Resources.ResText_DidNotFindCustomer);
                }
                if (ActiveCustomerChanged != null)
                {
                    if (actorType == ActorType.Patient)
                    {
                        ActiveCustomerChanged(sender, new OpusCustomerChangedEventArgs(activateProvider, v8CustomerChange));
                    }
                }
                // With the field null, ActiveCustomer reads an empty PatientHandler's data from
                // then on.
                ActiveCustomerHandler = null;
                customerChangeOk = true;
            }

            PerformanceLogger.Instance.LogPerformance("ChangeActiveCustomer", "Exit", "ChangeActiveCustomer");
            return customerChangeOk;
        }

        /// <summary>
        /// Sets the activated customer
        /// </summary>
        private void DoActivateCustomer(object sender, CustomerHandler customerHandler, bool activateProvider,
                                        bool v8CustomerChange,
                                        bool setAudit,
                                        bool activatedFromMessageCentral)
        {
            // Sets the handler first, so SetLatestCustomers, the event handlers and the audit
            // record already see the new customer through ActiveCustomer.
            this.ActiveCustomerHandler = customerHandler;
            SetLatestCustomers();
            if (ActiveCustomerChanged != null)
            {
                OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("ChangeActiveCustomer", "Invoke delegate", "DoActivateCustomer");
                ActiveCustomerChanged(sender, new OpusCustomerChangedEventArgs(activateProvider, v8CustomerChange, activatedFromMessageCentral));
            }
            if (setAudit)
            {
                AuditAddRecord(null, new OpusAuditEventArgs(Instance().ActiveEmployee.ActorID, Instance().ActiveBusiness.ActorID, Instance().ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0, AuditType.ActivateActor, AuditEvent.PatientSelected, AuditSeverity.Information, "PatientID " + Instance().ActiveCustomer.ActorID + " Selected", false));
            }

            // GetSfmController runs for every Norwegian activation and throws if its delegate is
            // unassigned.
            if (Instance().App.Country == OpusCountry.Norway && GetSfmController(null, null).IsActive())
            {
                //Activate Sfm patient
                ActivateSFMPatient(true);
            }
        }


        /// <summary>
        /// Writes one audit record per journal id returned for the new prescriptions; an empty list
        /// writes nothing. Each id is cast to int.
        /// </summary>
        private void SFMAuditAddRecordNewPrescription(ArrayList journalIds, int patientActorId)
        {
            if (journalIds.Count == 0)
                return;
            
            foreach (var journalId in journalIds)
            {
                AuditAddRecord(null, new OpusAuditEventArgs(Instance().ActiveEmployee.ActorID, Instance().ActiveBusiness.ActorID, patientActorId, AuditTable.Journal, (int)journalId, 0, AuditType.Registration, AuditEvent.EPrescriptionRegisteredPatient, AuditSeverity.Information, "E-prescription registered patient " + patientActorId, false));
            }
        }

        /// <summary>
        /// True when an incoming external message registered for the active employee and this
        /// customer has at least one outgoing message for the customer's responsible employee. The
        /// first such message ends the loop, and the ExternalMessageID column is parsed as a Guid
        /// from its text.
        /// </summary>
        private bool HasExternalMessages(OPUS.Data.Main.Customer pCustomer)
        {
            DataSet res = new DataSet();
            ExternalMessageController exMessage = new ExternalMessageController();
            bool retVal = false;

            try
            {
                res = exMessage.GetRegisteredIncomingExternalMessage(Instance().ActiveEmployee.ActorID, pCustomer.ActorID);
                if (res.Tables[0].Rows.Count > 0)
                {
                    foreach (DataRow row in res.Tables[0].Rows)
                    {
                        if (exMessage.AreThereOutgoingExternalMessages(Guid.Parse(row["ExternalMessageID"].ToString()), pCustomer.ActorID, pCustomer.RespEmployee_ID) > 0)
                        {
                            retVal = true;
                            break;
                        }
                    }
                }
                else
                {
                    retVal = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Maps the country to a fixed index: Norway 0, Sweden 1, Denmark 2, Finland 3, United
        /// Kingdom 4, anything else 5.
        /// </summary>
        public int GetOpusLanguage()
        {
            switch (Instance().App.Country)
            {
                case OpusCountry.Norway:
                    return 0;
                case OpusCountry.Sweden:
                    return 1;
                case OpusCountry.Denmark:
                    return 2;
                case OpusCountry.Finland:
                    return 3;
                case OpusCountry.UnitedKingdom:
                    return 4;
                default:
                    return 5;
            }
        }

        /// <summary>
        /// Business, Employee and LabManufacturer load a plain CustomerHandler, and Patient loads a
        /// PatientHandler. Any other type gets an unloaded PatientHandler that ignores actorID.
        /// </summary>
        private CustomerHandler GetCustomer(ActorType actorType, int actorID)
        {
            CustomerHandler returnValue = null;

            switch (actorType)
            {
                case ActorType.Business:
                    {
                        returnValue = new CustomerHandler(actorID);
                        break;
                    }
                case ActorType.Employee:
                    {
                        returnValue = new CustomerHandler(actorID);
                        break;
                    }
                case ActorType.LabManufacturer:
                    {
                        returnValue = new CustomerHandler(actorID);
                        break;
                    }

                case ActorType.Patient:
                    {
                        returnValue = new PatientHandler(actorID);
                        break;
                    }

                default:
                    {
                        returnValue = new PatientHandler();
                        break;
                    }
            }

            return returnValue;
        }

        /// <summary>
        /// The light variant passes true to the handler constructors. LabManufacturer is not listed
        /// here, so it falls into the default, unloaded PatientHandler.
        /// </summary>
        private CustomerHandler GetSimpleCustomer(ActorType actorType, int actorID)
        {
            CustomerHandler returnValue = null;

            switch (actorType)
            {
                case ActorType.Business:
                    {
                        returnValue = new CustomerHandler(actorID, true);
                        break;
                    }
                case ActorType.Employee:
                    {
                        returnValue = new CustomerHandler(actorID, true);
                        break;
                    }
                case ActorType.Patient:
                    {
                        returnValue = new PatientHandler(actorID,true);
                        break;
                    }
                default:
                    {
                        returnValue = new PatientHandler();
                        break;
                    }
            }

            return returnValue;
        }


        /// <summary>
        /// Costs one extra web-service call to learn the actor type before loading.
        /// </summary>
        public CustomerHandler GetCustomer(int actorID)
        {
            ActorType actorType = Instance().MainWebService.GetActorType(actorID);

            return GetCustomer(actorType, actorID);
        }

        public CustomerHandler GetSimpleCustomer(int actorID)
        {
            ActorType actorType = Instance().MainWebService.GetActorType(actorID);

            return GetSimpleCustomer(actorType, actorID);
        }

        public ActorType GetActorType(int actorID)
        {
            return Instance().MainWebService.GetActorType(actorID);
        }

        /// <summary>
        /// No id comparison here. teamID 0, or a team that is not found, leaves _activeTeam null,
        /// which ActiveTeam reads as an empty Team. ActiveTeamChanged fires in every non-cancelled
        /// case.
        /// </summary>
        public void ChangeActiveTeam(object sender, int teamID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToChangeActiveTeam != null)
            {
                OKToChangeActiveTeam(sender, e);
            }
            if (!e.Cancel)
            {
                if (_activeTeam != null)
                {
                    _activeTeam = null;

                }
                if (teamID != 0)
                {
                    DataSet ds = Instance().MainWebService.GetTeamById(teamID);
                    if (ds.Tables["Team"].Rows.Count > 0)
                    {
                        DataRow row = ds.Tables["Team"].Rows[0];
                        this._activeTeam = new Team(row);

                    }
                    else
                    {
                        this._activeTeam = null;
                        GC.Collect();
                    }

                }
                else
                {
                    this._activeTeam = null;
                    GC.Collect();
                }


                if (ActiveTeamChanged != null)
                {
                    ActiveTeamChanged(sender, EventArgs.Empty);
                }

            }
        }
        /// <summary>
        /// Raises FKCheckPatient with a null sender when anyone listens.
        /// </summary>
        public void DoFKCheckPatient()
        {
            if (FKCheckPatient != null)
            {
                FKCheckPatient(null, EventArgs.Empty);
            }
        }


        /// <summary>
        /// 0 and -1 mean no office; any other id is loaded without checking that it exists.
        /// ActiveOfficeChanged fires whenever the veto did not cancel.
        /// </summary>
        public void ChangeActiveOffice(object sender, int officeID)
        {

            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToChangeActiveOffice != null)
            {
                OKToChangeActiveOffice(sender, e);
            }
            if (!e.Cancel)
            {
                if (officeID != 0 && officeID != -1)
                {
                    this._activeOfficeHandler = new OfficeHandler(officeID);
                }
                else
                {
                    this._activeOfficeHandler = null;
                    GC.Collect();
                }
                if (ActiveOfficeChanged != null)
                {
                    ActiveOfficeChanged(sender, EventArgs.Empty);
                }

            }
        }

        /// <summary>
        /// Re-raises ActiveOfficeChanged without reloading, so listeners redraw for the same
        /// office; an office id of -1 is skipped.
        /// </summary>
        public void RechangeActiveOffice(object sender)
        {
            if (ActiveOffice.OfficeID != -1)
            {
                if (ActiveOfficeChanged != null)
                {
                    ActiveOfficeChanged(sender, EventArgs.Empty);
                }
            }
        }


        /// <summary>
        /// 0 clears the enterprise; ActiveEnterpriseChanged fires after every non-cancelled call.
        /// </summary>
        public void ChangeActiveEnterprise(object sender, int enterpriseID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToChangeActiveEnterprise != null)
            {
                OKToChangeActiveEnterprise(sender, e);
            }
            if (!e.Cancel)
            {
                if (enterpriseID != 0)
                {
                    this._activeEnterpriseHandler = new EnterpriseHandler(enterpriseID);
                }
                else
                {
                    this._activeEnterpriseHandler = null;
                    GC.Collect();
                }
                if (ActiveEnterpriseChanged != null)
                {
                    ActiveEnterpriseChanged(sender, EventArgs.Empty);
                }

            }
        }

        /// <summary>
        /// Replaces the business, resets the SMS cache, raises ActiveBusinessChanged, then derives
        /// the enterprise from DSControlFiller and changes it. Listeners of ActiveBusinessChanged
        /// therefore still see the previous enterprise. A business without an enterprise, or
        /// businessID 0, clears the enterprise.
        /// </summary>
        public void ChangeActiveBusiness(object sender, int businessID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToChangeActiveBusiness != null)
            {
                OKToChangeActiveBusiness(sender, e);
            }
            if (!e.Cancel)
            {
                if (businessID != 0)
                {
                    _activeBusinessHandler = new BusinessHandler(businessID);
                }
                else
                {
                    _activeBusinessHandler = null;
                    GC.Collect();
                }
                RefreshSMSState();
                if (ActiveBusinessChanged != null)
                {
                    ActiveBusinessChanged(sender, EventArgs.Empty);
                }
                // The enterprise lookup runs even for businessID 0, and DSControlFiller may load
                // its tables here on first use.
                int? enterpriseID = DSControlFiller.GetFirstEnterpriseIDByBusinessID(businessID);
                if (enterpriseID.HasValue)
                {
                    ChangeActiveEnterprise(sender, enterpriseID.Value);
                }
                else
                {
                    ChangeActiveEnterprise(sender, 0);
                }
            }
        }

        /// <summary>
        /// Re-raises ActiveBusinessChanged for the same business unless its id is -1.
        /// </summary>
        public void RechangeActiveBusiness(object sender)
        {
            if (ActiveBusiness.ActorID != -1)
            {
                if (ActiveBusinessChanged != null)
                {
                    ActiveBusinessChanged(sender, EventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// A preferredBusinessID of 0 means no preference.
        /// </summary>
        public bool ChangeActiveEmployeeByNo(object sender, int employeeNo)
        {
            return ChangeActiveEmployeeByNo(sender, employeeNo, 0);
        }

        /// <summary>
        /// Maps the employee number to an id through DSControlFiller. 0 or an unknown number
        /// returns false without raising anything.
        /// </summary>
        public bool ChangeActiveEmployeeByNo(object sender, int employeeNo, int preferredBusinessID)
        {
            bool returnValue = false;
            if (employeeNo != 0)
            {
                int employeeID = DSControlFiller.GetEmployeeIDByEmployeeNo(employeeNo);
                if (employeeID > 0)
                {
                    if (preferredBusinessID > 0)
                    {
                        returnValue = ChangeActiveEmployee(sender, employeeID, preferredBusinessID);
                    }
                    else
                    {
                        returnValue = ChangeActiveEmployee(sender, employeeID);
                    }
                }
            }
            return returnValue;
        }

        public bool ChangeActiveEmployee(object sender, int employeeID)
        {
            return ChangeActiveEmployee(sender, employeeID, 0, false);

        }

        /// <summary>
        /// Returns true only when an employee ends up active with a business, or when employeeID 0
        /// cleared the employee. The veto handler receives the preferred business in its args.
        /// </summary>
        public bool ChangeActiveEmployee(object sender, int employeeID, int preferredBusinessID, bool AskBusiness = false)
        {
            OpusGlobal opusGlobal = Instance();
            // No employee change is attempted during shutdown.
            if (opusGlobal.IsOpusClosing)
            {
                return false;
            }
            bool returnValue = false;

            OpusEmployeeBusinessTeamEventArgs e = new OpusEmployeeBusinessTeamEventArgs(employeeID);
            e.BusinessID = preferredBusinessID;

            if (OKToChangeActiveEmployee != null)
            {
                OKToChangeActiveEmployee(sender, e);
            }
            if (!e.Cancel)
            {

                bool doAudit = false;
                // Audits only a real employee that differs from the active one.
                if (employeeID > 0)
                {
                    if (ActiveEmployee.ActorID <= 0 || employeeID != ActiveEmployee.ActorID)
                    {
                        doAudit = true;
                    }
                }


                // employeeID 0 clears the employee and re-raises the employee, business and team
                // changed events without touching the business or team themselves.
                if (employeeID == 0)
                {
                    this.ActiveEmployeeHandler = null; // just to force refresh

                    if (this.ActiveEmployeeChanged != null)
                    {
                        this.ActiveEmployeeChanged(sender, EventArgs.Empty);
                    }

                    if (doAudit)
                    {
                        OpusAuditEventArgs arg = new OpusAuditEventArgs(employeeID, ActiveBusiness.ActorID, ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0,
                            AuditType.ActivateActor, AuditEvent.SelectedEmployee, AuditSeverity.Information, "WorkerID " + employeeID + " Selected", false);
                        AuditAddRecord(null, arg);
                    }
                    if (ActiveBusinessChanged != null)
                    {
                        ActiveBusinessChanged(sender, EventArgs.Empty);
                    }
                    if (ActiveTeamChanged != null)
                    {
                        this.ActiveTeamChanged(sender, EventArgs.Empty);
                    }

                    returnValue = true;
                }
                else
                {
                    // An inactive employee is refused quietly with false.
                    if (opusGlobal.DSControlFiller.IsEmployeeActive(employeeID))
                    {
                        int teamID = 0;
                        int businessID = 0;
                        OpusEmployeeBusinessTeamEventArgs eMulti = null;
                        bool cancelAll = false;
                        // Repeats the fetch until a business is chosen or a handler cancels. A
                        // business handler that clears Cancel but leaves BusinessID at 0 causes
                        // another fetch and another question.
                        while (!cancelAll && businessID == 0)
                        {
                            DataTable dt = Instance().MainWebService.GetEmployeeDynamicByID(
                                                                    EmployeeDataSelection.IncludeEmployeeTeam | EmployeeDataSelection.IncludeEmployeeBusiness,
                                                                    employeeID).Tables["Employee"];

                            if (dt.Rows.Count != 0)
                            {

                                DataRow row = dt.Rows[0];

                                // Team choice: one team is taken directly, several teams ask
                                // ActiveEmployeeLinkedToManyTeams, whose handler may also set the
                                // business, and no team leaves teamID at 0.
                                DataRow[] emplRows = row.GetChildRows("EmployeeTeam");
                                if (emplRows.Length != 0)
                                {
                                    if (emplRows.Length == 1)
                                    {
                                        teamID = (int)emplRows[0]["Team_ID"];
                                    }
                                    else if (emplRows.Length > 1)
                                    {
                                        if (ActiveEmployeeLinkedToManyTeams != null)
                                        {
                                            eMulti = new OpusEmployeeBusinessTeamEventArgs(employeeID);
                                            ActiveEmployeeLinkedToManyTeams(sender, eMulti);
                                            if (!eMulti.Cancel)
                                            {
                                                teamID = eMulti.TeamID;
                                                businessID = eMulti.BusinessID;
                                            }
                                            else
                                            {
                                                teamID = 0;
                                                businessID = 0;
                                                cancelAll = true;
                                            }
                                        }
                                        else
                                        {
                                            teamID = (int)emplRows[0]["Team_ID"];
                                        }
                                    }
                                }

                                // Skipped when the team handler has already named a business.
                                if (businessID == 0)
                                {
                                    emplRows = row.GetChildRows("EmployeeBusiness");

                                    if (emplRows.Length == 0)
                                    {
                                        // Cancel is preset to true, so a handler that ignores the
                                        // event stops the change.
                                        if (ActiveEmployeeNotLinkedToBusiness != null)
                                        {
                                            eMulti = new OpusEmployeeBusinessTeamEventArgs(employeeID);
                                            eMulti.Cancel = true;
                                            ActiveEmployeeNotLinkedToBusiness(sender, eMulti);
                                            if (!eMulti.Cancel)
                                            {
                                                businessID = eMulti.BusinessID;
                                            }
                                            else
                                            {
                                                cancelAll = true;
                                            }
                                        }
                                        else
                                        {
                                            throw new OpusException("Employee does not belong to a business, operation fails", OpusExceptionType.ApplicationError, OpusExceptionSubType.BusinessForEmployeeIsNotSet);
                                        }
                                    }
                                    else if (emplRows.Length == 1)
                                    {
                                        businessID = (int)emplRows[0]["Business_ID"];
                                    }
                                    else if (emplRows.Length > 1)
                                    {
                                        // With several businesses and no question asked,
                                        // preferredBusinessID wins if the employee belongs to it;
                                        // otherwise the first linked business is taken. Example:
                                        // links to 3, 7 and 9 with preferred 7 give 7; preferred 5
                                        // gives 3.
                                        if (ActiveEmployeeLinkedToManyBusinesses != null & AskBusiness)
                                        {
                                            eMulti = new OpusEmployeeBusinessTeamEventArgs(employeeID);
                                            ActiveEmployeeLinkedToManyBusinesses(sender, eMulti);
                                            if (!eMulti.Cancel)
                                            {
                                                businessID = eMulti.BusinessID;
                                            }
                                            else
                                            {
                                                cancelAll = true;
                                            }
                                        }
                                        else
                                        {
                                            if (preferredBusinessID > 0)
                                            {
                                                foreach (DataRow item in emplRows)
                                                {
                                                    if ((int)item["Business_ID"] == preferredBusinessID)
                                                    {
                                                        businessID = preferredBusinessID;
                                                        break;
                                                    }
                                                }
                                            }
                                            if (businessID == 0)
                                            {
                                                businessID = (int)emplRows[0]["Business_ID"];
                                            }
                                        }
                                    }
                                }
                                // The employee handler is set before the business and team change,
                                // so their handlers already see the new employee;
                                // ChangeActiveBusiness also resets SMS state and the enterprise.
                                // ActiveEmployeeChanged comes last.
                                if (businessID != 0)
                                {
                                    ActiveEmployeeHandler = new EmployeeHandler(row);
                                    ChangeActiveBusiness(sender, businessID);
                                    ChangeActiveTeam(sender, teamID);
                                    // successful active employee changed
                                    if (this.ActiveEmployeeChanged != null)
                                    {
                                        this.ActiveEmployeeChanged(sender, EventArgs.Empty);
                                    }

                                    if (doAudit)
                                    {
                                        OpusAuditEventArgs arg = new OpusAuditEventArgs(employeeID, ActiveBusiness.ActorID, ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0,
                                            AuditType.ActivateActor, AuditEvent.SelectedEmployee, AuditSeverity.Information, "WorkerID " + employeeID + " Selected", false);
                                        AuditAddRecord(null, arg);
                                    }

                                    returnValue = true;

                                }
                            }
                            else
                            {
                                // An employee that DSControlFiller reports as active but
                                // GetEmployeeDynamicByID does not return causes this throw.
                                throw new OpusException("No employee found, operation fails", OpusExceptionType.LogicalError, OpusExceptionSubType.ContentNotFound);
                            }
                        }
                    }
                    else
                    {
                        string name = opusGlobal.DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(employeeID);
                        returnValue = false;
                    }
                }

            }
            else
            {
                returnValue = false;
            }

            return returnValue;
        }

        /// <summary>
        /// Re-runs ChangeActiveEmployee for the current employee with the preferred business from
        /// setting group 200, code 3. ChangeActiveEmployee audits only a change of employee, so for
        /// this same-employee rerun the audit is written here.
        /// </summary>
        public void RechangeActiveEmployee(object sender, bool AskBusiness = false)
        {
            int activeEmployeeID = ActiveEmployee.ActorID;
            OpusSetting opusSetting = new OpusSetting(false);
            GroupSetting aSetting = opusSetting.GetSettingGroup(200);
            // The setting value is unboxed straight to int.
            int preferredBusinessID = (int)aSetting[3].Value;

            if ((activeEmployeeID > 0) && (ChangeActiveEmployee(sender, activeEmployeeID, preferredBusinessID, AskBusiness)))

            {
                OpusAuditEventArgs arg = new OpusAuditEventArgs(activeEmployeeID, ActiveBusiness.ActorID, ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0,
                    AuditType.ActivateActor, AuditEvent.SelectedEmployee, AuditSeverity.Information, "WorkerID " + activeEmployeeID + " Selected", false);
                AuditAddRecord(null, arg);
            }
        }

        /// <summary>
        /// No veto event here: the room is replaced at once, with an empty Room when the id is
        /// unknown. The office then follows the room's Office_ID, and ChangeActiveOffice treats 0
        /// and -1 as no office.
        /// </summary>
        public void ChangeActiveRoom(object sender, int roomID)
        {
            if (_activeRoom != null)
            {
                _activeRoom = null;
                GC.Collect();

            }
            DataTable dt = Instance().MainWebService.GetRoomById(roomID).Tables["Room"];
            if (dt.Rows.Count != 0)
            {
                DataRow row = dt.Rows[0];
                this._activeRoom = new Room(row);
            }
            else
            {
                this._activeRoom = new Room();
            }

            ChangeActiveOffice(sender, _activeRoom.Office_ID);
        }

        /// <summary>
        /// Starts the computer, room and office cascade. An unknown computer id yields an empty
        /// Computer, whose Room_ID then drives ChangeActiveRoom.
        /// </summary>
        public void ChangeActiveComputer(object sender, int computerID)
        {
            if (_activeComputer != null)
            {
                _activeComputer = null;
                GC.Collect();

            }
            DataTable dt = Instance().MainWebService.GetComputerById(computerID).Tables["Computer"];
            if (dt.Rows.Count > 0)
            {
                DataRow row = dt.Rows[0];
                this._activeComputer = new Computer(row);
            }
            else
            {
                this._activeComputer = new Computer();
            }

            ChangeActiveRoom(sender, _activeComputer.Room_ID);
        }

        /// <summary>
        /// Swaps the logged-in user, reloads its permissions, checks again that the active patient
        /// is still visible, then picks the active employee. userID 0 is the logout path.
        /// </summary>
        public void ChangeActiveUser(object sender, int userID)
        {
            CancelEventArgs e = new CancelEventArgs(false);

            if (OKToChangeActiveUser != null)
            {
                OKToChangeActiveUser(sender, e);
            }

            bool doAudit = false;
            // Example: active 0, new 5: audit; 5 to 5: no audit; any change to 0: no audit.
            if (userID > 0 && ActiveUser.UserID <= 0 || userID > 0 && userID != ActiveUser.UserID)// IE: Logout, Login with new user,,.. W/OUT exiting application and then audit event required
            {
                doAudit = true;
            }


            if (userID != 0)
            {
                if (!e.Cancel)
                {
                    if (_activeUser != null)
                    {
                        _activeUser = null;
                        GC.Collect();
                    }

                    DataTable dt = Instance().MainWebService.GetUserById(userID).Tables["User"];
                    if (dt.Rows.Count != 0)
                    {

                        DataRow row = dt.Rows[0];
                        this._activeUser = new OPUS.Data.Main.User(row);

                        // Permissions are loaded only for a user row with a non-zero id; an
                        // existing OPUSPermission object is reused and loaded again.
                        if (_activeUser.UserID != 0)
                        {
                            if (_permission == null)
                            {
                                _permission = new OPUSPermission();
                            }
                            _permission.Load(userID);
                        }

                    }
                    else
                    {
                        this._activeUser = new OPUS.Data.Main.User();
                    }
                    if (ActiveCustomer.ActorID != 0)
                    {
                        // This mirrors the view checks in ChangeActiveCustomer, but here Own
                        // compares with the active business, and a user with no linked employee
                        // (Employee_ID 0) keeps access.
                        bool useCustExamGeneral = true;
                        if (Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.All))
                        {
                            useCustExamGeneral = false;
                        }
                        else if (Instance().Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.District))
                        {
                            if (OPUSPermission.IsDistrictConnectedToActiveUser(ActiveCustomer.RespBusiness_ID))
                            {
                                useCustExamGeneral = false;
                            }
                        }
                        else if (Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.Own))
                        {
                            if (OPUSPermission.IsActiveBusinessConnectedToActiveUser() && ActiveCustomer.RespBusiness_ID == ActiveBusiness.ActorID)
                            {
                                useCustExamGeneral = false;
                            }
                            else if (ActiveUser.Employee_ID == 0)
                            {
                                useCustExamGeneral = false;
                            }
                        }

                        // Without a qualifying scope, an error is shown and the patient is
                        // deselected before ActiveUserChanged fires.
                        if (useCustExamGeneral)
                        {
                            UserMessage_ShowError(Properties.Resources.NoPermissionToSelectPatient);
                            DeSelectPatient();
                        }
                    }


                    if (ActiveUserChanged != null)
                    {
                        ActiveUserChanged(sender, EventArgs.Empty);
                    }


                    if (doAudit)
                    {
                        OpusAuditEventArgs arg = new OpusAuditEventArgs(ActiveEmployee.ActorID, ActiveBusiness.ActorID, ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0,
                            AuditType.ActivateActor, AuditEvent.LoggedOn, AuditSeverity.Information, "LoginID " + userID + " Logged On", false);
                        AuditAddRecord(null, arg);
                    }
                }

                // Chooses the employee: the user's linked employee, or setting group 200, code 1
                // when the user has none (0 or -1). Example: Employee_ID 0, setting 17, current 4:
                // ChangeActiveEmployee(17). If the setting also gives 0 and the current employee
                // is 0, the business and team are cleared instead.
                try
                {
                    OpusGlobal opusGlobal = Instance();
                    OpusSetting oSetting = new OpusSetting(false);

                    GroupSetting aSetting = oSetting.GetSettingGroup(200);

                    int activeEmployeeID = _activeUser.Employee_ID;

                    if ((activeEmployeeID == 0) || (activeEmployeeID == -1))
                    {
                        activeEmployeeID = (int)aSetting[1].Value;
                    }

                    int preferredBusinessID = (int)aSetting[3].Value;
                    int currentEmployeeID = opusGlobal.ActiveEmployee.ActorID;

                    if ((activeEmployeeID != -1) && (activeEmployeeID != currentEmployeeID))
                    {
                        ChangeActiveEmployee(sender, activeEmployeeID, preferredBusinessID);
                    }
                    else if (activeEmployeeID == 0)
                    {
                        ChangeActiveBusiness(sender, 0);
                        ChangeActiveTeam(sender, 0);
                    }
                }
                catch (OpusException oEx)
                {
                    // An employee without a business does not abort the login; any other
                    // OpusException is rethrown.
                    if (oEx.ExceptionSubType != OpusExceptionSubType.BusinessForEmployeeIsNotSet)
                    {
                        throw;
                    }
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }
            else
            {
                // userID 0: the user is cleared and ActiveUserChanged raised, while the employee
                // and business are left as they are.
                if (!e.Cancel)
                {
                    if (_activeUser != null)
                    {
                        _activeUser = null;
                        GC.Collect();
                    }

                    if (ActiveUserChanged != null)
                    {
                        ActiveUserChanged(sender, EventArgs.Empty);
                    }

                    if (doAudit)
                    {
                        OpusAuditEventArgs arg = new OpusAuditEventArgs(ActiveEmployee.ActorID, ActiveBusiness.ActorID, ActiveCustomer.ActorID, AuditTable.SinglePatient, 0, 0,
                            AuditType.ActivateActor, AuditEvent.LoggedOn, AuditSeverity.Information, "LoginID " + userID + " Logged On", false);
                        AuditAddRecord(null, arg);
                    }
                }



            }
        }

        #endregion

        #region Properties

        /// <summary>
        /// Each getter in this region creates an empty object on first read, so code can read ids
        /// such as ActiveUser.UserID before anything is chosen. The setters store the value as
        /// given, null included.
        /// </summary>
        public OPUS.Data.Main.User ActiveUser
        {
            get
            {
                if (this._activeUser == null)
                {
                    this._activeUser = new OPUS.Data.Main.User();
                }
                return this._activeUser;
            }
            set
            {
                this._activeUser = value;
            }
        }

        public OPUS.Data.Main.Team ActiveTeam
        {
            get
            {
                if (this._activeTeam == null)
                {
                    this._activeTeam = new OPUS.Data.Main.Team();
                }
                return this._activeTeam;
            }
            set
            {
                this._activeTeam = value;
            }
        }

        /// <summary>
        /// Reads through ActiveEnterpriseHandler, so an unset enterprise yields the empty handler's
        /// data. The setter replaces the data inside the current handler, not the handler itself.
        /// </summary>
        public OPUS.Data.Main.Enterprise ActiveEnterprise
        {
            get
            {
                return ActiveEnterpriseHandler.Data;
            }
            set
            {
                ActiveEnterpriseHandler.Data = value;
            }
        }

        public OPUS.Data.Main.Office ActiveOffice
        {
            get
            {
                return ActiveOfficeHandler.Data;
            }
            set
            {
                ActiveOfficeHandler.Data = value;
            }
        }


        public OPUS.Data.Main.Customer ActiveCustomer
        {
            get
            {
                return ActiveCustomerHandler.Data;
            }
            set
            {
                ActiveCustomerHandler.Data = value;
            }
        }

        #region Customer

        /// <summary>
        /// Defaults to an empty PatientHandler, so ActiveCustomer with nothing selected reads empty
        /// patient data.
        /// </summary>
        public CustomerHandler ActiveCustomerHandler
        {
            get
            {
                if (this._activeCustomerHandler == null)
                {
                    this._activeCustomerHandler = new PatientHandler();
                }
                return _activeCustomerHandler;
            }
            set
            {
                _activeCustomerHandler = value;
            }
        }

        #endregion

        public OPUS.Data.Main.Employee ActiveEmployee
        {
            get
            {
                return ActiveEmployeeHandler.Data;
            }
            set
            {
                ActiveEmployeeHandler.Data = value;
            }
        }

        public EmployeeHandler ActiveEmployeeHandler
        {
            get
            {
                if (_activeEmployeeHandler == null)
                {
                    _activeEmployeeHandler = new EmployeeHandler();
                }
                return _activeEmployeeHandler;
            }
            set
            {
                _activeEmployeeHandler = value;
            }
        }

        /// <summary>
        /// Returns a fresh handler on each call and does not touch the active employee.
        /// </summary>
        public EmployeeHandler SelectedEmployeeHandler(int actorId)
        {
                return new EmployeeHandler(actorId);
        }

        public OPUS.Data.Main.Business ActiveBusiness
        {
            get
            {
                return ActiveBusinessHandler.Data;
            }
            set
            {
                ActiveBusinessHandler.Data = value;
            }
        }

        public BusinessHandler ActiveBusinessHandler
        {
            get
            {
                if (this._activeBusinessHandler == null)
                {
                    this._activeBusinessHandler = new BusinessHandler();
                }
                return this._activeBusinessHandler;
            }
            set
            {
                this._activeBusinessHandler = value;
            }
        }

        public OfficeHandler ActiveOfficeHandler
        {
            get
            {
                if (_activeOfficeHandler == null)
                {
                    _activeOfficeHandler = new OfficeHandler();
                }
                return _activeOfficeHandler;
            }
            set
            {
                _activeOfficeHandler = value;
            }
        }

        public EnterpriseHandler ActiveEnterpriseHandler
        {
            get
            {
                if (this._activeEnterpriseHandler == null)
                {
                    this._activeEnterpriseHandler = new EnterpriseHandler();
                }
                return this._activeEnterpriseHandler;
            }
            set
            {
                this._activeEnterpriseHandler = value;
            }
        }

        public OPUS.Data.Main.Room ActiveRoom
        {
            get
            {
                if (this._activeRoom == null)
                {
                    this._activeRoom = new OPUS.Data.Main.Room();
                }
                return this._activeRoom;
            }
            set
            {
                this._activeRoom = value;
            }
        }

        public OPUS.Data.Main.Computer ActiveComputer
        {
            get
            {
                if (this._activeComputer == null)
                {

                    this._activeComputer = new OPUS.Data.Main.Computer();


                }
                return this._activeComputer;
            }
            set
            {
                this._activeComputer = value;
            }
        }
        #endregion

        #region Printing

        /// <summary>
        /// Forwards the template format, type, settings and data set in one args object, or throws
        /// when no handler is assigned.
        /// </summary>
        public void PrintCommunicationDocument(object sender, CommunicationTemplateFormat templateFormat, CommunicationTemplateType templateType, CommunicationTemplateSettings templateSettings, DataSet dsToPrint)
        {
            if (DelCommunicationDocument != null)
            {
                DelCommunicationDocument(sender, new OpusCommunicationDocumentEventArgs(templateFormat, templateType, templateSettings, dsToPrint));
                return;
            }

            throw new OpusException(
                                    "No delegate on DelCommunicationDocument in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        #endregion

        #region Unique Treatment History

        /// <summary>
        /// Prints only Norwegian Recall or Reminder messages, Swedish DocumentationAid messages,
        /// and Unknown messages in any language, since &amp;&amp; binds tighter than || in the
        /// second group. Other combinations are ignored, and with no subscriber at all the method
        /// throws.
        /// </summary>
        public void OnPrintExternalMessage(object sender, RequestPrintExternalMessageEventArgs e)
        {
            if (this.PrintExternalMessage != null)
            {
                if ((e.Language == OpusCountry.Norway
                            &&
                            (e.ExternalMessage.MessageType == ExternalMessageTypesEnum.Recall
                            || e.ExternalMessage.MessageType == ExternalMessageTypesEnum.Reminder))
                    ||
                    (e.Language == OpusCountry.Sweden
                            && e.ExternalMessage.MessageType == ExternalMessageTypesEnum.DocumentationAid
                            || e.ExternalMessage.MessageType == ExternalMessageTypesEnum.Unknown)
                    )
                {
                    this.PrintExternalMessage(sender, e);
                }

            }
            else
            {
                throw new OpusException("No delegate on DelPrintExternalMessage in OpusGlobal", OpusExceptionType.ApplicationError);
            }
        }

        /// <summary>
        /// Forwards the patient-info print request, or throws when no handler is subscribed.
        /// </summary>
        public void OnPrintPatientInfo(object sender, RequestPrintPatientInfoEventArgs e)
        {
            if (this.PrintPatientInfo != null)
            {
                this.PrintPatientInfo(sender, e);
            }
            else
            {
                throw new OpusException("No delegate on DelPrintPatientInfo in OpusGlobal", OpusExceptionType.ApplicationError);
            }
        }

        #endregion

        /// <summary>
        /// Forwards or throws for the certificate window.
        /// </summary>
        public void OpenCertificate(object sender, EventArgs e)
        {
            if (this.DelOpenCertificate != null)
            {
                DelOpenCertificate(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on OpenCertificate in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws for the certificate list.
        /// </summary>
        public void OpenCertificateList(object sender, EventArgs e)
        {
            if (this.DelOpenCertificateList != null)
            {
                DelOpenCertificateList(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on OpenCertificate in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards the conditions args unchanged, or throws when no handler is assigned.
        /// </summary>
        public void OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            if (this.DelOpenSeTVR2008Conditions != null)
            {
                DelOpenSeTVR2008Conditions(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenSeTVR2008Conditions in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards the list args unchanged, or throws when no handler is assigned.
        /// </summary>
        public void OpenSeTVR2008List(object sender, OpenTVR008ListEventArgs e)
        {
            if (this.DelOpenSeTVR2008List != null)
            {
                DelOpenSeTVR2008List(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenSeTVR2008List in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards the form args to the patient handler, or throws when none is assigned.
        /// </summary>
        public void OpenSEFKPatient(object sender, OpusFormEventArgs e)
        {
            if (this.DelOpenSEFKPatient != null)
            {
                DelOpenSEFKPatient(sender, e);
                return;
            }
            throw new OpusException(
                                    "No delegate on OpenSEFKPatient in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Passes the three ids to the handler in EventWithIntegerEventArgs.
        /// </summary>
        public void OpenSEPaymentSpecification(object sender, int seFKResponseMessageID, int fkActorID, int faktID)
        {
            if (this.DelOpenSePaymentSpecificationByID != null)
            {
                DelOpenSePaymentSpecificationByID(sender, new EventWithIntegerEventArgs(seFKResponseMessageID, fkActorID, faktID));
                return;
            }
            throw new OpusException(
                                    "No delegate on OpenSEPaymentSpecification in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// The second GUID in EventWithGUIDEventArgs is always Guid.Empty from here.
        /// </summary>
        public void OpenSEPaymentSpecification(object sender, Guid requestID)
        {
            if (this.DelOpenSePaymentSpecificationByGUID != null)
            {
                DelOpenSePaymentSpecificationByGUID(sender, new EventWithGUIDEventArgs(requestID, Guid.Empty));
                return;
            }
            throw new OpusException(
                                    "No delegate on OpenSEPaymentSpecification in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Returns the DataTable built by the tooth-position handler, or throws when none is
        /// assigned.
        /// </summary>
        public DataTable OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            if (this.DelOpenSeTVR2008ToothPosition != null)
            {
                return DelOpenSeTVR2008ToothPosition(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelOpenSeTVR2008ToothPosition in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Returns the handler's answer about an open window. It throws with no handler, so it
        /// cannot tell an unwired UI from a closed window.
        /// </summary>
        public bool CheckOpenMDIWindow(object sender, OpusWindowEventArgs e)
        {
            if (this.DelCheckOpenWindow != null)
            {
                return DelCheckOpenWindow(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelCheckOpenWindow in OpusGlobal", OpusExceptionType.ApplicationError);

        }

        /// <summary>
        /// Forwards or throws, like the other wrappers.
        /// </summary>
        public void CheckNecessaryFKParameters(object sender, EventArgs e)
        {
            if (this.DelCheckNecessaryFKParameters != null)
            {
                DelCheckNecessaryFKParameters(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelCheckNecessaryFKParameters in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Returns the validation handler's result typed as object, or throws when none is
        /// assigned.
        /// </summary>
        public object ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            if (this.DelValidateRequest != null)
            {
                return DelValidateRequest(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelValidateRequest in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Bundles the patient, payment and invoice ids into RegisterRegressEventArgs and returns
        /// the dialog result.
        /// </summary>
        public DialogResult OpenRegisterRegressPayment(object sender, int patientActorId, int betalingID, int invoiceNo)
        {
            if (this.RegisterRegressPayment != null)
            {
                return RegisterRegressPayment(sender, new RegisterRegressEventArgs(patientActorId, betalingID, invoiceNo));
            }

            throw new OpusException(
                                    "No delegate on RegisterRegressPayment in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Returns the dialog result of the TVR2008 handler, or throws when none is assigned.
        /// </summary>
        public DialogResult OpenTVR2008(object sender, OpusTVR2008EventArgs e)
        {
            if (this.DelOpenTVR2008 != null)
            {
                return DelOpenTVR2008(sender, e);
            }
            throw new OpusException(
                                    "No delegate on OpenTVR2008 in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Opens by numeric ID through DelOpenFileManagement, while the overload below opens by
        /// FileData through DelOpenFileManagementAttachment. Each throws when its own delegate is
        /// unassigned.
        /// </summary>
        public DialogResult OpenFileManagement(long ID)
        {
            if (this.DelOpenFileManagement != null)
            {
                return DelOpenFileManagement(ID);
            }
            throw new OpusException(
                                    "No delegate on OpenFileManagement in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public DialogResult OpenFileManagement(FileData fileData)
        {
            if (this.DelOpenFileManagementAttachment != null)
            {
                return DelOpenFileManagementAttachment(fileData);
            }
            throw new OpusException(
                                    "No delegate on OpenFileManagement in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws for the add-employee window.
        /// </summary>
        public void OpenfrmAddEmployee(object sender, EventArgs e)
        {
            if (this.DelOpenAddEmployeeWindow != null)
            {
                DelOpenAddEmployeeWindow(sender, e);
                return;
            }
            throw new OpusException(
                                    "No delegate on DelOpenAddEmployeeWindow in OpusGlobal", OpusExceptionType.ApplicationError);


        }

        /// <summary>
        /// Forwards or throws for the Norwegian e-prescription start.
        /// </summary>
        public void OpenEPrescriptionNorway(object sender, EventArgs e)
        {
            if (this.DelStartEPrescriptionNorway != null)
            {
                DelStartEPrescriptionNorway(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelStartEPrescriptionNorway in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// ChangeActiveCustomer invokes DelStartSFM directly rather than through this method.
        /// </summary>
        public void OpenSFM(object sender, EventArgs e)
        {
            if (this.DelStartSFM != null)
            {
                DelStartSFM(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelStartSFM in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// SFMRefreshRegistrations calls this for each refresh with a ticket, so DelSFMRegisterCave
        /// must be assigned in Norway.
        /// </summary>
        public void SFMRegisterCave(object sender, OpusSFMNRegisterCaveEventArgs e)
        {
            if (this.DelSFMRegisterCave != null)
            {
                DelSFMRegisterCave(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelSFMRegisterCave in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// TaskButtonChangeColor calls this on every SFM check.
        /// </summary>
        public void SetSFMNotificationColor(object sender, OpusSFMNotificationColorEventArgs e)
        {
            if (this.DelSFMNotificationColor != null)
            {
                DelSFMNotificationColor(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelSFMNotificationColor in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws for SFM login.
        /// </summary>
        public void LoginSFM(object sender, EventArgs e)
        {
            if (this.DelLoginSFM != null)
            {
                DelLoginSFM(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelLoginActivateSFM in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Returns the controller the UI supplies; sender and args are passed through unchanged.
        /// </summary>
        public SfmController GetSfmController(object sender, EventArgs e)
        {
            if (this.DelGetSfmController != null)
            {
                return DelGetSfmController(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelGetSfmController in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// True only when exactly one process with that name is running; none or several give
        /// false.
        /// </summary>
        public bool IsEprescriptionNorwayServiceRunning()
        {
            int eResepServices = Process.GetProcessesByName("eResept Forskrivningsmodul Server").Count();
            return eResepServices == 1;
        }

        /// <summary>
        /// Returns the GUID list produced by the handler, or throws when none is assigned.
        /// </summary>
        public List<Guid> AddFileManagement(List<Guid> Files)
        {
            if (this.DelAddFileManagement != null)
            {
                return DelAddFileManagement(Files);
            }
            throw new OpusException(
                                    "No delegate on AddFileManagement in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws for the Sjukra application.
        /// </summary>
        public void OpenSjukraApplication(object sender, EventArgs e)
        {
            if (this.DelOpenSjukraApplication != null)
            {
                DelOpenSjukraApplication(sender, e);
                return;
            }
            throw new OpusException(
                                    "No delegate on OpenSjukraApplication in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Returns the lock handler's answer, or throws when no handler is assigned.
        /// </summary>
        public bool LockPatient(int patientId)
        {
            if (this.DelLockPatient != null)
            {
                return DelLockPatient();
            }

            throw new OpusException(
                                    "No delegate on DelLockPatient in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// ChangeActiveCustomer uses the result, and false leaves a locked customer unselected.
        /// </summary>
        public bool UnLockPatient(int patientId)
        {
            if (this.DelUnLockPatient != null)
            {
                return DelUnLockPatient(patientId);
            }

            throw new OpusException(
                                    "No delegate on DelUnLockPatient in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Throws when unassigned, which would also abort ChangeActiveCustomer or ChangeActiveUser
        /// at the point where they deselect.
        /// </summary>
        public void DeSelectPatient()
        {
            if (this.DelDeSelectPatient != null)
            {
                DelDeSelectPatient();
                return;
            }

            throw new OpusException(
                                    "No delegate on DelDeSelectPatient in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws; no window is closed when no handler is assigned.
        /// </summary>
        public void CloseFKFileAttachmentWindow()
        {
            if (this.DelCloseFKFileAttachment != null)
            {
                DelCloseFKFileAttachment();
                return;
            }

            throw new OpusException(
                                    "No delegate on DelCloseFKFileAttachment in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws after an economy export.
        /// </summary>
        public void CloseOpusWindowAfterEcoExport()
        {
            if (this.DelCloseOpusAfterEcoExport != null)
            {
                DelCloseOpusAfterEcoExport();
                return;
            }

            throw new OpusException(
                                    "No delegate on DelCloseOpusAfterEcoExport in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws after an automatic read.
        /// </summary>
        public void CloseOpusWindowAfterAutoRead()
        {
            if (this.DelCloseOpusAfterAutoRead != null)
            {
                DelCloseOpusAfterAutoRead();
                return;
            }

            throw new OpusException(
                                    "No delegate on DelCloseOpusAfterAutoRead in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Does nothing unless the application was started from Elderix.
        /// </summary>
        public void ElderixMinimizeOpusToTaskBar(bool isStartedFromElderix)
        {
            if (!isStartedFromElderix)
                return;

            if (this.DelElderixMinimizeToTaskBar != null)
            {
                DelElderixMinimizeToTaskBar();
                return;
            }

            throw new OpusException(
                                    "No delegate on DelElderixMinimizeToTaskBar in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards the form args to the health handler, or throws when none is assigned.
        /// </summary>
        public void OpenHealthWindow(object sender, OpusFormEventArgs e)
        {
            if (this.DelOpenHealth != null)
            {
                DelOpenHealth(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenHealth in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Returns the SendSMSResult of the SMS handler, or throws when none is assigned.
        /// </summary>
        public SendSMSResult OpenSMSWindow(object sender, OpusSMSFormEventArgs e)
        {
            if (this.DelOpenSendSMS != null)
            {
                return DelOpenSendSMS(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelOpenSMS in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate object OpenSeDentalCareContract(object sender);
        public OpenSeDentalCareContract DelOpenSeDentalCareContract;
        /// <summary>
        /// The OpusException here is built from the message alone, without the ApplicationError
        /// type that the other wrappers pass.
        /// </summary>
        public object OpenSeDentalCareContractWindow(object sender)
        {
            if (DelOpenSeDentalCareContract != null)
            {
                return DelOpenSeDentalCareContract(sender);
            }
            throw new OpusException("No delegate on DelOpenSeDentalCareContract in OpusGlobal");
        }

        /// <summary>
        /// Forwards or throws for the info channel.
        /// </summary>
        public void OpenInfoChannel(object sender, EventArgs e)
        {
            if (this.DelOpenInfoChannel != null)
            {
                DelOpenInfoChannel(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenInfoChannel in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws to start the FK wait animation.
        /// </summary>
        public void StartFKInfoWaitAnimation(object sender, EventArgs e)
        {
            if (this.DelStartFKInfoWaitAnimation != null)
            {
                DelStartFKInfoWaitAnimation(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelStartFKInfoWaitAnimation in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Opens the opus scheduler
        /// </summary>
        public void OpenScheduler(object sender, EventArgs e)
        {
            // Forwards or throws, like the other window openers.
            if (DelOpenScheduler != null)
            {
                DelOpenScheduler(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenScheduler in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        /// <summary>
        /// Forwards or throws for the pivot report window.
        /// </summary>
        public void OpenPivotReportWindow(object sender, EventArgs e)
        {
            if (this.DelOpenPivotReportWindow != null)
            {
                DelOpenPivotReportWindow(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelOpenPivotReportWindow in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        /// <summary>
        /// Returns the recall GUID string chosen in the handler.
        /// </summary>
        public string DoOpenRecallUpdate(object sender, OpusRecallEventArgs e)
        {
            if (this.DelOpenRecallUpdate != null)
            {
                return DelOpenRecallUpdate(sender, e);
            }

            throw new OpusException(
                                    "No delegate on DelOpenRecallUpdate in OpusGlobal", OpusExceptionType.ApplicationError);
        }


        #region Searches

        /// <summary>
        /// ActivatePatient and ActivateCustomer build identical patient-search arguments and differ
        /// only in their exception text.
        /// </summary>
        public CustomerSearchResult ActivatePatient(object sender)
        {
            if (this.DelOpenCustomerSearch != null)
            {
                return this.DelOpenCustomerSearch(sender, new OpusSearchEventArgs(ActorType.Patient, true, true, "", "", SearchType.Standard));
            }

            throw new OpusException(
                                      "No delegate on DelOpenCustomerSearch in OpusGlobal.ActivatePatient", OpusExceptionType.ApplicationError);
        }

        public CustomerSearchResult ActivateCustomer(object sender)
        {
            if (this.DelOpenCustomerSearch != null)
            {
                return this.DelOpenCustomerSearch(sender, new OpusSearchEventArgs(ActorType.Patient, true, true, "", "", SearchType.Standard));
            }

            throw new OpusException(
                                      "No delegate on DelOpenCustomerSearch in OpusGlobal.CustomerSearch", OpusExceptionType.ApplicationError);
        }

        #endregion

        #region Open / new

        /// <summary>
        /// Raises OpenActor when anyone listens; otherwise nothing happens and no exception is
        /// thrown.
        /// </summary>
        public void OpenPatientByID(object sender, OpusActorEventArgs e)
        {
            if (this.OpenActor != null)
            {
                this.OpenActor(sender, e);
            }
        }
        #endregion



        #region AllChanged

        /// <summary>
        /// Reloads the active customer, which raises ActiveCustomerRefreshed, then raises
        /// RefreshSchedulerForms; dental forms are not refreshed here.
        /// </summary>
        public void DoRefreshAllForms(object sender)
        {
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("OpusGlobal_DoRefreshAllForms",
                "Start", "DoRefreshAllForms");
            RefreshActiveCustomer(sender);
            DoRefreshSchedulerForms(sender);
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("OpusGlobal_DoRefreshAllForms",
                "End", "DoRefreshAllForms");
        }

        /// <summary>
        /// Raises SignLines with a new EventArgs when anyone listens.
        /// </summary>
        public void SignAllLines(object sender)
        {
            if (this.SignLines != null)
            {
                SignLines(sender, new EventArgs());
            }
        }

        /// <summary>
        /// Returns whether a handler existed; the caller reads the handler's choice from e.
        /// </summary>
        public bool DoActiveEmployeeLinkedToManyBusinesses(object sender, OpusEmployeeBusinessTeamEventArgs e)
        {
            if (this.ActiveEmployeeLinkedToManyBusinesses != null)
            {
                ActiveEmployeeLinkedToManyBusinesses(sender, e);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Refreshes all forms in CustomerExam
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="CreateTeeth"></param>
        // 007's JOURNAL1.SetNewTooth raises the refresh with no sender: OpusGlobal itself is the sender.
        public void DoRefreshDentalForms()
        {
            DoRefreshDentalForms(this);
        }

        /// <summary>
        /// Performance log entries bracket the event, so the time spent in all dental-form handlers
        /// together is measured.
        /// </summary>
        public void DoRefreshDentalForms(object sender, bool CreateTeeth = false, bool activeCustomerChanged = false)
        {
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("OpusGlobal_RefreshDentalForms",
                "Start", "DoRefreshDentalForms");
            if (this.RefreshDentalForms != null)
            {
                RefreshDentalForms(sender, new RefreshDentalFormsEventArgs(CreateTeeth, activeCustomerChanged));
            }
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("OpusGlobal_RefreshDentalForms",
                "End", "DoRefreshDentalForms");
        }

        /// <summary>
        /// Refreshes all forms that achieved from Scheduler
        /// </summary>
        /// <param name="sender"></param>
        public void DoRefreshSchedulerForms(object sender)
        {
            // Only logs and raises the scheduler refresh event; nothing is reloaded here.
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("OpusGlobal_DoRefreshSchedulerForms",
                "Start", "DoRefreshSchedulerForms");
            if (this.RefreshSchedulerForms != null)
            {
                RefreshSchedulerForms(sender, new EventArgs());
            }
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("OpusGlobal_DoRefreshSchedulerForms",
                "End", "DoRefreshSchedulerForms");
        }

        /// <summary>
        /// Raises the predefined-texts event when anyone listens, without an exception otherwise.
        /// </summary>
        public void OpenPredefinedRecordTextsShowDialog(object sender, EventArgs e)
        {
            if (this.HandleOpenPredefinedRecordTextsShowDialog != null)
            {
                HandleOpenPredefinedRecordTextsShowDialog(sender, e);
            }
        }

        /// <summary>
        /// Unlike the direct calls elsewhere, checks the question delegate first and throws an
        /// ApplicationError when it is unassigned.
        /// </summary>
        public DialogResult OpenUserMessageYesNO(object sender, string msg)
        {
            if (UserMessage_ShowQuestion != null)
            {
                return this.UserMessage_ShowQuestion(msg);
            }
            throw new OpusException("No delegate on UserMessage_ShowQuestion in OpusGlobal", OpusExceptionType.ApplicationError);

        }

        #endregion

        /// <summary>
        /// Relays the idle notification with the original sender and args.
        /// </summary>
        public void LoggedInUserIsIdle(object sender, EventArgs e)
        {

            if (LoggedInUserIdleTimeExceeded != null)
            {
                LoggedInUserIdleTimeExceeded(sender, e);
            }
        }

        /// <summary>
        /// Throws when unassigned. IsDifferentPatientOpenInFM calls it whenever another patient
        /// replaces the FM patient.
        /// </summary>
        public void CloseFMWindow(object sender, EventArgs e)
        {
            if (this.DelCloseFM != null)
            {
                DelCloseFM(sender, e);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelCloseFM in OpusGlobal", OpusExceptionType.ApplicationError);


        }

        public delegate void SFMActivate();

        public SFMActivate DelSFMActivate;

        /// <summary>
        /// Forwards or throws for SFM activation.
        /// </summary>
        public void ActivateSFM()
        {
            if (this.DelSFMActivate != null)
            {
                DelSFMActivate();
                return;
            }

            throw new OpusException(
                                    "No delegate on DelSFMActivate in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        public delegate void SFMActivatePatient(bool hidePortal);
        public SFMActivatePatient DelSFMActivatePatient;

        /// <summary>
        /// DoActivateCustomer calls this with hidePortal true for Norwegian activations while SFM
        /// is active.
        /// </summary>
        public void ActivateSFMPatient(bool hidePortal)
        {
            if (this.DelSFMActivatePatient != null)
            {
                DelSFMActivatePatient(hidePortal);
                return;
            }

            throw new OpusException(
                                    "No delegate on DelSFMActivatePatient in OpusGlobal", OpusExceptionType.ApplicationError);
        }

        #region Cached variables

        /// <summary>
        /// A lazily created OpusSetting(false) shared through the singleton; several methods here
        /// still build their own OpusSetting(false).
        /// </summary>
        public OpusSetting Setting
        {
            get
            {
                if (this._setting == null)
                {
                    this._setting = new OpusSetting(false);
                }
                return this._setting;
            }
            set
            {
                this._setting = value;
            }
        }

        /// <summary>
        /// Empty until ChangeActiveUser loads it, so permission checks before login run against the
        /// empty object.
        /// </summary>
        public OPUSPermission Permission
        {
            get
            {
                if (this._permission == null)
                {
                    this._permission = new OPUSPermission();
                }
                return this._permission;
            }
            set
            {
                this._permission = value;
            }
        }

        /// <summary>
        /// Plain storage; OnMessagePosted passes it on and Logout sets it to null.
        /// </summary>
        public LoginInfo LoginInfo
        {
            get
            {
                return _loginInfo;
            }

            set
            {
                _loginInfo = value;
            }
        }

        public MembershipProvider ActiveMembershipProvider
        {
            get { return _activeMembershipProvider; }
            set { _activeMembershipProvider = value; }
        }

        #endregion

        #region Webservice

        /// <summary>
        /// The setter replaces the proxy used by every later call in this class.
        /// </summary>
        public MainWebService MainWebService
        {
            get
            {
                if (mainWebService == null)
                {
                    mainWebService = new MainWebService();
                }
                return mainWebService;
            }
            set
            {
                mainWebService = value;
            }
        }

        public DentalWebService DentalWebService
        {
            get
            {
                if (dentalWebService == null)
                {
                    dentalWebService = new DentalWebService();
                }
                return dentalWebService;
            }
            set
            {
                dentalWebService = value;
            }
        }



        public SchedulerWebService SchedulerWebService
        {
            get
            {
                if (schedulerWebService == null)
                {
                    schedulerWebService = new SchedulerWebService();
                }
                return schedulerWebService;
            }
            set
            {
                schedulerWebService = value;
            }
        }

        #endregion

        #region Environment settings

        public OpusApp App
        {
            get
            {
                if (_opusApp == null)
                {
                    _opusApp = new OpusApp();
                }
                return _opusApp;
            }
            set
            {
                _opusApp = value;
            }
        }

        /// <summary>
        /// Read once per business: the first read after RefreshSMSState queries the settings again.
        /// </summary>
        public SMS_State SMSState
        {
            get
            {
                if (!_smsState.HasValue)
                {
                    _smsState = GetSMSState();
                }
                return _smsState.Value;
            }
        }

        public void RefreshSMSState()
        {
            _smsState = null;
        }

        /// <summary>
        /// Off unless a business is active and its SMSSettings row exists. UseSMS is stored as a
        /// short, DBNull reads as 0, and the number is cast to the enum, so UseSMS 2 yields
        /// (SMS_State)2.
        /// </summary>
        private SMS_State GetSMSState()
        {
            SMS_State sS = SMS_State.Off;
            OpusGlobal opusGlobal = Instance();

            int activeBusinessID = opusGlobal.ActiveBusiness.ActorID;
            if (activeBusinessID > 0)
            {
                DataTable dt = opusGlobal.MainWebService.GetSMSSettingsByBusinessID(activeBusinessID).Tables["SMSSettings"];
                if (dt.Rows.Count != 0)
                {
                    DataRow row = dt.Rows[0];

                    int inti = (row["UseSMS"] == System.DBNull.Value) ? 0 : (short)row["UseSMS"];
                    sS = (SMS_State)inti;
                }
            }
            return sS;
        }


        /// <summary>
        /// Loaded on first read through GetMainDataControlFiller; the list Refresh methods set the
        /// field to null to force a reload.
        /// </summary>
        public OPUS.Data.Main.DSControlFiller DSControlFiller
        {
            get
            {
                if (_dsControlFiller == null)
                {
                    _dsControlFiller = GetMainDataControlFiller(new OPUS.Data.Main.DSControlFiller());
                }
                return _dsControlFiller;
            }
            set
            {
                _dsControlFiller = value;
            }
        }


        /// <summary>
        /// [DebuggerStepThrough] keeps the debugger from stepping into this accessor. The first
        /// call creates the instance, whose constructor subscribes it to MessageBroker, and later
        /// calls return the same object.
        /// </summary>
        [DebuggerStepThrough]
        public static OpusGlobal Instance()
        {
            if (_instance == null)
            {
                _instance = new OpusGlobal();
            }
            return _instance;
        }
        #endregion

        #region Data lists

        /// <summary>
        /// Fills the datasets saved into DSControlFiller
        /// </summary>
        /// <param name="ds"></param>
        /// <returns></returns>
        public OPUS.Data.Main.DSControlFiller GetMainDataControlFiller(OPUS.Data.Main.DSControlFiller ds)
        {
            // Passes the localized quitted text to the web service along with the given data set,
            // and returns the DSControlFiller the service produces.
            string deletedFilter = Properties.Resources.Text_Quitted;
            return MainWebService.GetMainDataControlFiller(ds, deletedFilter);
        }

        /// <summary>
        /// Guid.Empty from the service becomes an empty string; any other GUID is returned in its
        /// default string form.
        /// </summary>
        public string GetActiveInsurancePriceListGuid()
        {
            var priceList = Instance().DentalWebService.GetActiveInsurancePriceListGuid();
            if (priceList != Guid.Empty)
                return priceList.ToString();

            return "";
        }

        #endregion

        #region DataViews

        /// <summary>
        /// enterpriseID 0 selects businesses with no enterprise, matching both NULL and 0 through
        /// ISNULL.
        /// </summary>
        public DataView FilterBusinessEnterprise(int enterpriseID)
        {
            DataView dv = new DataView(DSControlFiller.EnterpriseBusiness);

            if (enterpriseID == 0)
            {
                dv.RowFilter = "ISNULL(Enterprise_ID, 0) = 0";
            }
            else
            {
                dv.RowFilter = "Enterprise_ID = " + enterpriseID;
            }
            return dv;
        }

        /// <summary>
        /// Filters a dataview to show which employees are employed for a business
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="onlyActiveLicense"></param>
        /// <returns></returns>
        public DataView FilterEmployeeBusiness(int businessID, bool onlyActiveLicense = false)
        {
            // Builds the row filter from businessID. A positive id gives e.g. "Business_ID = 5 and
            // Active = 1", -1 gives "Business_ID is null and Active = 1" for unconnected
            // employees, and 0 or other values keep only the Active part; onlyActiveLicense adds
            // "and ActiveLicense = 1".
            bool useOnlyActive = false;

            string filterText = "";
            if (businessID > 0)
            {
                filterText = string.Format("Business_ID = {0}", businessID);
                filterText += " and ";
                useOnlyActive = false;
            }
            else if (businessID == -1)
            {
                //Show unconnected employee only
                filterText = string.Format("Business_ID is null", businessID);
                filterText += " and ";
                useOnlyActive = false;
            }
            else
            {
                filterText = "";
                useOnlyActive = true;
            }


            if (onlyActiveLicense)
            {

                filterText += "Active = 1 and ActiveLicense = 1";
            }
            else
            {
                filterText += "Active = 1";
            }

            DataTable table = DSControlFiller.BusinessEmployee;
            // The nullability change is made on the shared cached table itself, not on a copy.
            table.Columns["Business_ID"].AllowDBNull = true;
            DataView dv = null;
            // Without a business filter, the rows are first reduced to distinct employees over the
            // listed columns, so an employee linked to several businesses appears once. The
            // returned view is read-only either way.
            if (!useOnlyActive)
            {
                dv = new DataView(table);
            }
            else
            {
                DataView view = new DataView(table);
                dv = new DataView(view.ToTable(true, "Employee_ID", "EmployeeNo", "Active", "ActiveLicense", "DisplayedName", "Title", "LastName", "FirstName", "EmployeeLicenseID", "regQuitted"));
            }

            dv.RowFilter = filterText;
            dv.AllowNew = false;
            dv.AllowEdit = false;
            dv.AllowDelete = false;
            return dv;
        }

        /// <summary>
        /// Shows only active employees with an active license; officeID 0 selects those with no
        /// office.
        /// </summary>
        public DataView FilterEmployeeOffice(int officeID)
        {
            DataView dv = new DataView(DSControlFiller.OfficeEmployee);
            if (officeID == 0)
            {
                dv.RowFilter = "Active = 1 AND ActiveLicense = 1 AND ISNULL(Office_ID, 0) = 0";
            }
            else
            {
                dv.RowFilter = "Active = 1 AND ActiveLicense = 1 AND Office_ID = " + officeID;
            }

            return dv;
        }

        /// <summary>
        /// teamID 0 selects employees with no team through ISNULL; there is no Active filter here.
        /// </summary>
        public DataView FilterEmployeeTeam(int teamID)
        {
            DataView dv = new DataView(DSControlFiller.TeamEmployee);
            if (teamID == 0)
            {
                dv.RowFilter = "ISNULL(Team_ID, 0) = 0";
            }
            else
            {
                dv.RowFilter = "Team_ID = " + teamID;
            }

            return dv;
        }

        #endregion


        /// <summary>
        /// Clears ActiveOpusUser during login/logout for example
        /// </summary>
        /// <param name="sender"></param>
        public void Logout(object sender)
        {
            // ChangeActiveUser with 0 clears the user and raises ActiveUserChanged. Resetting the
            // cached guardian answer makes the next login read it again.
            this.ChangeActiveUser(sender, 0);
            this.LoginInfo = null;
            this.ResetCanVerifyGuardians();
        }

        /// <summary>
        /// Raises PatientCreated when anyone listens.
        /// </summary>
        public void PatientIsCreated(object sender, OpusActorEventArgs e)
        {
            if (this.PatientCreated != null)
            {
                this.PatientCreated(sender, e);
            }
        }

        public void ExternalCaveIsUpdating(object sender, ExternalCaveUpdateEventArgs e)

        {
            if (this.ExternalCaveUpdating != null)
            {
                this.ExternalCaveUpdating(sender, e);
            }
        }

        public void ExternalCaveIsUpdated(object sender, ExternalCaveUpdateEventArgs e)
        {
            if (this.ExternalCaveUpdated != null)
            {
                this.ExternalCaveUpdated(sender, e);
            }
        }

        #region RecallBookingHistory

        /// <summary>
        /// Update PatientExaminationDate, the latest examination
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="examinationDate"></param>
        public bool DoUpdatePatientExaminationDate(int patientID, DateTime examinationDate, bool setDateToNull)
        {
            // Returns false when no updater is assigned, otherwise the updater's own result; the
            // three methods below behave the same.
            bool retVal = false;

            if (UpdatePatientExaminationDate != null)
                retVal = UpdatePatientExaminationDate(patientID, examinationDate, setDateToNull);

            return retVal;
        }

        public bool DoUpdatePatientBWDate(int patientID, DateTime bwDate, bool setDateToNull)
        {
            bool retVal = false;

            if (UpdatePatientBWDate != null)
                retVal = UpdatePatientBWDate(patientID, bwDate, setDateToNull);

            return retVal;
        }

        public bool DoUpdatePatientXRayDate(int patientID, DateTime xrayDate, bool setDateToNull)
        {
            bool retVal = false;

            if (UpdatePatientXRayDate != null)
                retVal = UpdatePatientXRayDate(patientID, xrayDate, setDateToNull);

            return retVal;
        }

        public bool DoUpdatePatientOPGDate(int patientID, DateTime opgDate, bool setDateToNull)
        {
            bool retVal = false;

            if (UpdatePatientOPGDate != null)
                retVal = UpdatePatientOPGDate(patientID, opgDate, setDateToNull);

            return retVal;
        }


        /// <summary>
        /// Updates the next recall
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="employeeID"></param>
        /// <param name="bookingDate"></param>
        /// <returns></returns>
        public string UpdateNextRecall(int patientID, int employeeID, DateTime bookingDate)
        {
            // One recall for the patient and employee: the next date is bookingDate plus
            // RecallInterval months, and it is saved. Several recalls: the user picks one through
            // DoOpenRecallUpdate and its GUID is returned. None: an optional notice, with an empty
            // string returned.
            string recallGUID = "";

            OpusGlobal opusGlobal = Instance();
            DataSet ds = opusGlobal.SchedulerWebService.GetRecallByPatientIDEmployeeID(patientID, employeeID);

            OpusSetting opusSetting = new OpusSetting(false);
            GroupSetting Setting = opusSetting.GetSettingGroup(5000);

            // One row found - update next recall date
            if (ds.Tables["Recall"].Rows.Count != 0)
            {
                // more than one recall found, let user select which one to update ...
                if (ds.Tables["Recall"].Rows.Count > 1)
                {
                    recallGUID = DoOpenRecallUpdate(this, new OpusRecallEventArgs(true, patientID, bookingDate));
                }
                else
                {
                    DataRow dr = ds.Tables["Recall"].Rows[0];
                    // RecallInterval is parsed from its text form, and AddMonths keeps the day,
                    // clamping to the month's last day when needed. Example: interval 6 sets the
                    // recall six calendar months after the booking.
                    DateTime recallDate = bookingDate.AddMonths(int.Parse(dr["RecallInterval"].ToString()));
                    opusGlobal.SchedulerWebService.UpdateNextRecall(dr["RecallGUID"].ToString(), recallDate);
                    recallGUID = dr["RecallGUID"].ToString();

                    opusGlobal.RefreshPatientRecall(null);
                }
            }
            else
            {
                // Whether the notice appears depends on the ShowNoRecallAlert value in setting
                // group 5000.
                if (Setting[RecordSettings.ShowNoRecallAlert].ValueToBool())
                {
                    string text = Properties.Resources.ResText_Recall + '\n' + Properties.Resources.ResText_NoRecall1 + '\n' + Properties.Resources.ResText_NoRecall2;
                    UserMessage_ShowInformation(text);
                }
            }
            return recallGUID;
        }

        /// <summary>
        /// Looks the recall up among all of the patient's recalls by GUID. If it is absent, the
        /// given GUID is returned unchanged and nothing is saved.
        /// </summary>
        public string UpdateNextRecallByRecallGUID(String recallGUID, int patientID, DateTime bookingDate)
        {
            OpusGlobal opusGlobal = Instance();
            DataSet ds = opusGlobal.SchedulerWebService.GetRecallByPatientID(patientID);

            // One row found - update next recall date
            if (ds.Tables["Recall"].Rows.Count != 0)
            {
                // The GUID is inserted into a DataTable.Select filter between single quotes.
                DataRow[] rows = ds.Tables["Recall"].Select("RecallGUID = '" + recallGUID + "'");
                if (rows.Length != 0)
                {
                    DataRow dr = rows[0];
                    DateTime recallDate = bookingDate.AddMonths(int.Parse(dr["RecallInterval"].ToString()));
                    opusGlobal.SchedulerWebService.UpdateNextRecall(dr["RecallGUID"].ToString(), recallDate);
                    recallGUID = dr["RecallGUID"].ToString();

                    opusGlobal.RefreshPatientRecall(null);
                }

            }
            return recallGUID;
        }
        /// <summary>
        /// Checks if there is a customer ActiveCustomer and if there is an ActiveEmployee
        /// </summary>
        /// <remarks>Essentially checks that ActiveCustomer.ActorID !=0 and ActiveEmployee.ActorID != 0</remarks>
        /// <param name="typeOfActor"></param>
        /// <returns></returns>
        public bool CheckIfCustomerIsSelected(ActorType typeOfActor)
        {
            // typeOfActor None accepts any customer type. When no suitable customer is active, the
            // patient search opens and the check repeats after OK. An active employee is required
            // as well as a customer.
            bool retVal = false;
            if (ActiveCustomer.ActorID == 0 || (typeOfActor != ActorType.None && ActiveCustomer.ActorType != typeOfActor))
            {

                // ActivatePatient always searches patients, whatever typeOfActor asks for.
                if (ActivatePatient(this).DialogResult == System.Windows.Forms.DialogResult.OK)
                {
                    if (ActiveCustomer.ActorID == 0 || (typeOfActor != ActorType.None && ActiveCustomer.ActorType != typeOfActor))
                    {
                        string text = Properties.Resources.ResText_NoActivePatient + '\n' + Properties.Resources.ResText_ChoosePatient;
                        UserMessage_ShowInformation(text);
                    }
                    else
                    {
                        retVal = true;
                    }
                }
                else
                {
                    retVal = false;
                }
            }
            else
            {
                retVal = true;
            }
            if (retVal && ActiveEmployee.ActorID == 0)
            {
                retVal = false;
                string text = Properties.Resources.ResText_NoActiveEmployee + '\n' + Properties.Resources.ResText_ChooseEmployee;
                UserMessage_ShowInformation(text);
            }

            return retVal;
        }

        #endregion

        /// <summary>
        /// Sets the version of FK-service that should be utilized or looked for 
        /// </summary>
        /// <param name="version">If this param is not set, it defaults to version 1</param>
        public void SetFKServiceVersion(FKServiceVersion version = FKServiceVersion.v1)
        {
            // Stored on App; calling without an argument selects v1.
            App.FKServiceVersion = version;
        }

        /// <summary>
        /// Uses the employee's stored colour, or else a colour from the last digit of EmployeeNo,
        /// then chooses white or black text by weighted brightness below 0.4. Example: EmployeeNo
        /// 23 gives Blue, brightness 0.11, white text; 7 gives Yellow, brightness 0.89, black text.
        /// An unknown employee leaves both colours untouched.
        /// </summary>
        public void SetColorOnEmployee(int employeeID, ref Color foreColour, ref Color backColour)
        {
            int mod;

            var row = Instance().DSControlFiller.Employee.FindByActorID(employeeID);

            if (row != null)
            {
                    if (!row.IsColourNull())
                    {
                        backColour = Color.FromArgb(row.Colour);
                    }
                    else
                    {
                        // EmployeeNo is parsed as int; for non-negative numbers the switch covers
                        // every remainder from 0 to 9.
                        mod = int.Parse(row.EmployeeNo) % 10;
                        switch (mod)
                        {
                            case 1:
                                backColour = Color.Gray;
                                break;
                            case 2:
                                backColour = Color.Red;
                                break;
                            case 3:
                                backColour = Color.Blue;
                                break;
                            case 4:
                                backColour = Color.Magenta;
                                break;
                            case 5:
                                backColour = Color.Lime;
                                break;
                            case 6:
                                backColour = Color.Cyan;
                                break;
                            case 7:
                                backColour = Color.Yellow;
                                break;
                            case 8:
                                backColour = Color.LightBlue;
                                break;
                            case 9:
                                backColour = Color.Green;
                                break;
                            case 0:
                                backColour = Color.White;
                                break;
                        }
                    }
                    // The weights 0.3, 0.59 and 0.11 on the 0-255 channels form a brightness value
                    // from 0 to 1.
                    if ((0.3 * backColour.R / 255.0) + (0.59 * backColour.G / 255.0) + (0.11 * backColour.B / 255.0) < 0.4)
                    {
                        foreColour = Color.White;
                    }
                    else
                    {
                        foreColour = Color.Black;
                    }
                }
        }

        /// <summary>
        /// Set by the emergency path of ChangeActiveCustomer and cleared when that path fails.
        /// </summary>
        public bool EmergencyLoginActive
        {
            get
            {

                return _emergencyLoginActive;
            }
        }

        /// <summary>
        /// True as soon as one license id maps to a business whose license is also active; an empty
        /// array gives false.
        /// </summary>
        private bool CheckIsFunctions(int[] BusinessLicenceIDList)
        {
            int BusinessActorID;
            int BusinessActorIDActiveLicense;

            int i;
            for (i = 0; i < BusinessLicenceIDList.Length; i++)
            {
                BusinessActorID = DSControlFiller.GetBusinessActorIDByLicenseID(BusinessLicenceIDList[i]);
                if (BusinessActorID > 0)
                {
                    BusinessActorIDActiveLicense = DSControlFiller.GetBusinessActorIDByActiveLicense(BusinessLicenceIDList[i]);
                    if (BusinessActorIDActiveLicense > 0)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// IsKI, IsSwedishRemittance, IsSmile, IsBrilato and IsGalbeNix each return a constant
        /// false, while IsSMSToGuardianEnabled returns a constant true.
        /// </summary>
        public bool IsKI()
        {
            return false;
        }

        public bool IsSwedishRemittance()
        {
            return false;
        }

        /// <summary>
        /// Norway always gives true. Sweden also needs IsSwedishRemittance, which returns false, so
        /// Sweden gets false.
        /// </summary>
        public bool UseTba()
        {
            if (App.Country == OpusCountry.Norway)
                return true;
            return App.Country == OpusCountry.Sweden && IsSwedishRemittance();
        }

        public bool IsSMSToGuardianEnabled()
        {
            return true;
        }

        /// <summary>
        /// Cached after the first read. ResetCanVerifyGuardians, called by Logout, makes the next
        /// read fetch again.
        /// </summary>
        public bool CanVerifyGuardians
        {
            get
            {
                if (!_canVerifyGuardians.HasValue)
                {
                    _canVerifyGuardians = ReadCanVerifyGuardians();
                }
                return _canVerifyGuardians.Value;
            }
        }

        public void ResetCanVerifyGuardians()
        {
            _canVerifyGuardians = null;
        }

        private bool? _canVerifyGuardians;

        /// <summary>
        /// False outside Norway, unless exactly one certificate row with data exists, and on any
        /// error, which is only traced. The certificate bytes are read as UTF-8 text and handed to
        /// HealthIdScopes for the scope test.
        /// </summary>
        private bool ReadCanVerifyGuardians()
        {
            try
            {

                if (App.Country != OpusCountry.Norway)
                {
                    return false;
                }
                CertificateFetcher certFetcher = new CertificateFetcher();
                DataTable certTable = certFetcher.GetHealthID().Tables["Certificate"];
                if (certTable.Rows.Count != 1)
                {
                    return false;
                }
                if (certTable.Rows[0]["Certificate"] == DBNull.Value)
                {
                    return false;
                }

                var scopeString = System.Text.Encoding.UTF8.GetString((byte[])certTable.Rows[0]["Certificate"]);
                return HealthIdScopes.HasPersonServiceScope(scopeString);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("OpusGlobal: reading the HelseID scopes failed: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Function to determine if this is an implementation for public sector in norway
        /// </summary>
        /// <returns></returns>
        public bool IsNorwayPublicSector()
        {
            // Compares the app's major application type.
            return Instance().App.MajorType == MajorApplicationType.NorwayPublicSector;
        }

        /// <summary>
        /// Checks a fixed license-id list through CheckIsFunctions.
        /// </summary>
        public bool IsALVENIA()
        {
            int[] b = { 368499 };

            return CheckIsFunctions(b);
        }

        public bool IsSmile()
        {
            return false;
        }

        public bool IsBrilato()
        {
            return false;
        }

        public bool IsGalbeNix()
        {
            return false;
        }

        /// <summary>
        /// Checks a fixed license-id list through CheckIsFunctions; any one match with an active
        /// license gives true.
        /// </summary>
        public bool IsIxlerex()
        {
            int[] b = { 1003184, 1003186, 1003068, 1020496, 1003050,
                        1003115, 1003166, 1003041, 1003360, 1003145,
                        1003147, 1003157, 1003127, 1003119, 1003135,
                        1003126, 1002898, 1003193, 1003097, 1003146
                        };
            return CheckIsFunctions(b);
        }


        #region User Settings



        /// <summary>
        /// Reads App.Permission, the application-level permission object, not the user's Permission
        /// property.
        /// </summary>
        public bool HasPatientCategoriesLicence()
        {
            return Instance().App.Permission.HasAccess(Entity.PatientCategories, OPUS.Main.Permission.View_Protected);
        }

        public bool HasEconomicTimebookStatisticsLicence()
        {
            return Instance().App.Permission.HasAccess(Entity.Economics, OPUS.Main.Permission.View_Protected);
        }

        #endregion

        /// <summary>
        /// Creates a WebBrowser control only to read its Version, and disposes of it at once.
        /// </summary>
        public Version GetInstalledIEVersion()

        {
            using (var wb = new WebBrowser())
            {
                return wb.Version;
            }
        }


        /// <summary>
        /// Hands the registry change to OpusRegistrySetting.
        /// </summary>
        public void ManageIEBrowserEmulation()
        {
            OpusRegistrySetting.SetBrowserEmulationVersion_eQulan();
        }

        /// <summary>
        /// Determines if current user has permission to show current patient
        /// <para>All = 128</para>
        /// <para>Own = 64</para>
        /// <para>District = 512</para>
        /// </summary>
        /// <returns></returns>
        public bool HasAccessToActiveCustomer()
        {
            // An active emergency login admits any customer.
            if (EmergencyLoginActive)
            {
                return true;
            }

            // No customer, or a customer that is not a patient, always passes.
            if (ActiveCustomer.ActorID == 0 || ActiveCustomer.ActorType != ActorType.Patient)
            {
                return true;  //As fast exit for other that patients
            }

            bool partlyView = Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.Own);
            bool regionView = Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.District);
            bool unitView = Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.All);

            // Every grant below requires Own; without Own the method returns false even when All
            // or District is held. Within Own, All wins, then a business link, an employee link,
            // and a district link when District is also held.
            if (partlyView)
            {

                if (unitView)
                {
                    return true;
                }


                if (ActiveCustomer.ActorType != ActorType.Patient)
                {
                    return true;
                }

                if (OPUSPermission.IsBusinessConnectedToActiveUser(ActiveCustomer.RespBusiness_ID))
                {
                    return true;
                }

                if (OPUSPermission.IsEmployeeConnectedToActiveUser(ActiveCustomer.RespEmployee_ID))
                {
                    return true;
                }

                if (regionView && OPUSPermission.IsDistrictConnectedToActiveUser(ActiveCustomer.RespBusiness_ID))
                {
                    return true;
                }
            }

            return false;
        }

        #endregion

        // For 032's callers (SearchSettingsUI, frmRecordTextToolBox): the setting groups and codes of the search settings
        // and the record-text toolbox, as 070's OpusDBPredef seeds them (group 2000 codes 1-4: search cursor, advanced
        // search, century, include deactivated; group 4200 codes 3-4: four rows for surface treatments, VAT in record
        // texts) and the values frmSearch reads (cursor 0/1/2: number, last name, SSN; century 0-3: 19, 20, typed, worked
        // out).
        public enum PanelIDs : short
        {
            frmSearchSettings = 2000,
            frmClientMain = 4200
        }

        /// <summary>
        /// Codes are unique only within one panel group, so 3 and 4 each carry two names here; pair
        /// them with the matching PanelIDs value.
        /// </summary>
        public enum SettingIDs : byte
        {
            SearchSettingsCursor = 1,
            SearchSettingsAdvanced = 2,
            SearchSettingsFill = 3,
            SearchSettingsIncludeDeactivated = 4,
            DisableFourRowsText = 3,
            RecordTxtToolBox_ShowWAT = 4
        }

        public enum SearchSettingsCursorItem : byte
        {
            PatientNumber = 0,
            LastName = 1,
            Birthdate = 2
        }

        public enum SearchSettingsFillItem : byte
        {
            Use19 = 0,
            Use20 = 1,
            UseEmpty = 2,
            UseAutomatic = 3
        }
    }
}
