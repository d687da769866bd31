/*
 * Declares the state of the main OPUS form: references to shared controller objects, flags and
 * counters, values set from the command line or read from configuration, the Windows Forms
 * controls for its menus, buttons, layout panels and status bar, and a P/Invoke entry point into
 * the Windows shell. The class is declared partial, so the compiler merges these members with any
 * other declarations of frmOPUS into one type, and sealed, so no type can derive from it. No
 * member here holds logic. Each field starts at its type's default (null, false or zero) unless an
 * initializer is shown, and keeps that value until code in the class assigns it.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using OPUS.Original;
using OPUS.UI.General;

namespace OPUS.Main
{
	/// <summary>
	/// Summary description for frmOPUS.
	/// </summary>
	public sealed partial class frmOPUS : OPUS.UI.General.frmBase
	{
		#region Global variables and objects
        /// <summary>
        /// This field and the two after it have no access modifier, so the language makes them
        /// private, the same as the fields below that are marked private.
        /// </summary>
        OPUS.Global.OpusGlobal                                      _objGlobal;
        OPUS.BusinessLogic.Controllers.PayTerminalController        _payTerminalController;
        /// <summary>
        /// Defaults to false. Nothing in these declarations sets it, so any code that reads it
        /// before an assignment sees false.
        /// </summary>
        bool                                                        _loadingData;
		private bool												_isSearchingEmployee;
		/// <summary>
		/// Holds default(DateTime), which equals DateTime.MinValue, until it is assigned. An
		/// elapsed-time check such as DateTime.Now minus this value made before assignment gives a
		/// span of more than two thousand years, not a small one.
		/// </summary>
		private System.DateTime										_startSearchTime;
		/// <summary>
		/// A byte holds only 0 to 255. Arithmetic on it is promoted to int, so an expression like
		/// _empNoDigits + 1 is an int and needs an explicit cast to be stored back here.
		/// </summary>
		private byte												_empNoDigits;
		
		/// <summary>
		/// An ordinary int counter starting at zero. In the default unchecked context an increment
		/// past int.MaxValue wraps to int.MinValue without an exception, and an unmatched decrement
		/// can make it negative.
		/// </summary>
		private int													_lockCount;
        /// <summary>
        /// The explicit null initializer gives the same value the field would get by default, so
        /// any use has to come after an assignment or check for null.
        /// </summary>
        private DentalInfoController                                _dentalInfoController = null;
		/// <summary>
		/// The ten flags from here to the x-ray pair are declared as five pairs, for health,
		/// patient class, patient class 67, active-provider alert and x-ray. Each pair has a
		/// "waiting" flag and an "executed for active patient" flag, and all ten start false.
		/// </summary>
		private bool												_dentalRecordWaitingEventsHealth;
		private bool												_healthWarningExecutedForActivePatient;
		private bool												_dentalRecordWaitingEventsPatientClass;
		private bool												_patientClassWarningExecutedForActivePatient;
		private bool												_dentalRecordWaitingEventsPatientClass67;
		private bool												_patientClass67WarningExecutedForActivePatient;
		private bool												_dentalRecordWaitingAlertActiveProvider;
		private bool												_AlertActiveProviderExecutedForActivePatient;
		private bool												_dentalRecordWaitingEventsXray;
		private bool												_xrayWarningExecutedForActivePatient;
        /// <summary>
        /// Two e-prescription controller references of different types. Both start null, so either
        /// must be assigned before a member is called on it.
        /// </summary>
        private EprescriptionController                             _ePrescriptionController;
        private EprescriptionPollerController                       _pollerController;
        /// <summary>
        /// Both flags start false. They are plain instance fields with no synchronization, so reads
        /// and writes are only ordered when they happen on a single thread such as the form's UI
        /// thread.
        /// </summary>
        private bool                                                _activeEmployeeWasRefreshed;
        private bool                                                _openForskrivningsModul;
        /// <summary>
        /// A third e-prescription controller, of the Finnish type from the imported Rallavik
        /// namespace, kept in its own field separate from the two controllers above.
        /// </summary>
        private FinnishEPrescriptionController                      _finnishEPrescriptionController;
        #endregion
        #region Parameters set by command line

        /// <summary>
        /// Public and mutable, so any code holding a reference to the form can set it, for example
        /// before the form is shown. The explicit false equals the default.
        /// </summary>
        public bool IsSieExportScheduled = false;

        /// <summary>
        /// Also a public field with an explicit false initializer. The identifier's spelling is
        /// part of the public surface, so renaming it means updating every external reference as
        /// well.
        /// </summary>
        public bool ElderixCommnandFromV8Allowed = false;

        /// <summary>
        /// These five private fields start false or null. The two string fields stay null until
        /// assigned, so string operations on them need a null check first.
        /// </summary>
        private bool _v8Hybrid;
        private bool _elderixCommandWarningDisplayed;
        private bool _elderixPerformingLogout;
        private string _elderixCommand;
        private string _elderixFilename;

        #endregion

        #region Parameters stored in configurationfile

        /// <summary>
        /// The four configuration values default to 0 for the int and null for the three strings.
        /// They are ordinary private fields, so they live in memory as long as the form instance
        /// does.
        /// </summary>
        private int _fmInboxUserId;
        private string _fmInboxUsername;
        private string _fmInboxPassword;
        private string _fmHerId;

        #endregion

        #region Global Controller Objects

        /// <summary>
        /// Both controller references lack an access modifier and are therefore private. They start
        /// null.
        /// </summary>
        SfmController _sfmController;
        SfmViewerController _sfmViewerController;

        #endregion

        /// <summary>
        /// Despite its name, this field holds a CancellationTokenSource, the object that hands out
        /// tokens and triggers cancellation, not a token. A source that has been cancelled stays
        /// cancelled, so a new source is needed for each operation that must be cancellable again.
        /// The type is IDisposable.
        /// </summary>
        private CancellationTokenSource _cancellationToken;

        /// <summary>
        /// Defaults to false, like every other bool flag in this class.
        /// </summary>
        private bool _isUIO;

        /// <summary>
        /// These two constants equal the Win32 message identifiers WM_ACTIVATEAPP (0x001C) and
        /// WM_COPYDATA (0x004A). They are the values a window procedure compares against
        /// Message.Msg to recognise those messages.
        /// </summary>
        private const int WM_ACTIVATEAPP = 28;
        /// <summary>
        /// WM_COPYDATA is the standard Win32 message one process sends another to pass a block of
        /// data through a COPYDATASTRUCT. Its identifier is 74 decimal.
        /// </summary>
        private const int WM_COPYDATA = 74;

        /// <summary>
        /// In the Windows Forms designer pattern this container collects non-visual components such
        /// as context menus so they can be disposed together with the form.
        /// </summary>
        private IContainer components;

		#region Windows Controls
        /// <summary>
        /// The form's main menu bar. The ToolStripMenuItem fields that follow are menu entries, and
        /// under the ToolStrip model each one can hold its own DropDownItems.
        /// </summary>
        private System.Windows.Forms.MenuStrip mainMenu1;
        private System.Windows.Forms.ContextMenuStrip contextMenu1;
        /// <summary>
        /// A standard ComboBox; its selection and item list are set through the control's own
        /// properties.
        /// </summary>
        private System.Windows.Forms.ComboBox cboEmployee;
		private ToolStripMenuItem mnuTools;
		private ToolStripMenuItem mnuAllProvInfo;
		private ToolStripMenuItem mnuActiveProvInfo;
		private ToolStripMenuItem mnuDBManager;
		/// <summary>
		/// Unlike the ContextMenuStrip fields, this uses the older Menu-based ContextMenu class, so
		/// its children are MenuItem objects rather than ToolStripItems, and it is shown through
		/// its Show method, not a strip's.
		/// </summary>
		private System.Windows.Forms.ContextMenu mnuBusiness;
		/// <summary>
		/// A plain WinForms Button, declared next to the older-style ContextMenu above.
		/// </summary>
		private System.Windows.Forms.Button cmdBusiness;
		private ToolStripMenuItem mnuOfficeManager;
		private ToolStripMenuItem mnuArchiveList;
		private ToolStripMenuItem mnuAbout;
		private ToolStripMenuItem LicenseProfile;
        private ToolStripMenuItem mnuActiveCompanyInfo;
        private ToolStripMenuItem mnuActiveOrgInfo;
		private ToolStripMenuItem mnuToday;
		private ToolStripMenuItem mnuDRStatistic;
		private ToolStripMenuItem mnuActiveEnterpriseTreatmentGroups;
		private ToolStripMenuItem menuFile;
		private ToolStripMenuItem mnuLogOut;
		private ToolStripMenuItem menuArchive;
		private ToolStripMenuItem menuPatient;
		private ToolStripMenuItem menuAccounting;
		private ToolStripMenuItem mnuTurnoverSurvey;
		private ToolStripMenuItem mnuInitialBalance;
		private ToolStripMenuItem mnuPatientBalanceReport;
		private ToolStripMenuItem mnuPartialInvoice;
		private ToolStripMenuItem menuPrint;
		private ToolStripMenuItem mnuPrescription;
		private ToolStripMenuItem mnuSelectEmployee;
		private ToolStripMenuItem mnuUpdate;
		private ToolStripMenuItem mnuCloseOpenWindows;
		private ToolStripMenuItem mnuRegCard;
		private ToolStripMenuItem mnuHealthDeclaration1;
		private ToolStripMenuItem mnuDentalRecord1;
		private ToolStripMenuItem mnuAppointmentBook1;
		private ToolStripMenuItem mnuExitOpus;
		private ToolStripMenuItem mnuNewCard;
		private ToolStripMenuItem mnuSelectPatient;
		private ToolStripMenuItem mnuRecallData;
		private ToolStripMenuItem mnuAppointments;
		private ToolStripMenuItem mnuImpressionTrays;
		private ToolStripMenuItem mnuLastCheckUps;
		private ToolStripMenuItem mnuNotes;
		private ToolStripMenuItem mnuDeletedPeriodonticsCharts;
		private ToolStripMenuItem mnuTextRecord;
		private ToolStripMenuItem mnuCashCardPayment;
		private ToolStripMenuItem mnuCompletedTreatmentInvoicing;
		private ToolStripMenuItem mnuPlannedTreatmentInvoicing;
		private ToolStripMenuItem menuAutomaticEntryOfPayments;
		private ToolStripMenuItem mnuReadFile;
		private ToolStripMenuItem mnuShowReports;
		private ToolStripMenuItem mnuPaymentSurvey;
		private ToolStripMenuItem mnuPayableSurvey;

		private ToolStripMenuItem mnuCalculator;
		private ToolStripMenuItem mnuFKRecord;
		private ToolStripMenuItem mnuFKRecord65;
		private ToolStripMenuItem mnuCostEstimate;
		private ToolStripMenuItem mnuDentalRecord2;
		private ToolStripMenuItem mnuInsuranceSettlement;
		private ToolStripMenuItem mnuPersDataActPrOut;
		private ToolStripMenuItem mnuAppointmentCard;
		private ToolStripMenuItem mnuEmptyHealthDeclaration;
		private ToolStripMenuItem mnuAppointmentBook2;
		private ToolStripMenuItem mnuInvoices;
		private ToolStripMenuItem mnuPrintScreen;
		private ToolStripMenuItem mnuSendSMS1;
		private ToolStripMenuItem mnuPatientWaitingList;
		private ToolStripMenuItem menuReports;
		private ToolStripMenuItem menuOptAllEmployees;
		private ToolStripMenuItem mnuReportTexts;
		private ToolStripMenuItem menuOptActiveEmployee;
		private ToolStripMenuItem menuOptActiveOffice;
		private ToolStripMenuItem menuOptActiveEnterprise;
		private ToolStripMenuItem menuWindow;
		private ToolStripMenuItem mnuPatientStatistics;
		private ToolStripMenuItem mnuPatientLoyalty;
		private ToolStripMenuItem mnuSubscription;
		private ToolStripMenuItem mnuRecieptsInvoices;
		private ToolStripMenuItem mnuRefEpi;
		private ToolStripMenuItem mnuActivityEventLog;
		private ToolStripMenuItem menuSMSList;
		private ToolStripMenuItem mnuSent;
		private ToolStripMenuItem mnuRecieved;
		private ToolStripMenuItem mnuAutomaticRecall;
		private ToolStripMenuItem mnuSendSMS2;
		private ToolStripMenuItem mnuWordProcessor;
		private ToolStripMenuItem menuCorrection;
		private ToolStripMenuItem mnuPatient;
		private ToolStripMenuItem menuImport;
		private ToolStripMenuItem mnuPatientData1;
		private ToolStripMenuItem menuExport;
		private ToolStripMenuItem mnuPatientData2;
		private ToolStripMenuItem mnuDatabaseConnections;
		private ToolStripMenuItem mnuServiceFunctions;
		private ToolStripMenuItem menuThisWorkstation;
		private ToolStripMenuItem mnuGeneral;
		private ToolStripMenuItem mnuOptAppointmentBook;
		private ToolStripMenuItem mnuDigtalImgSoftw;
		private ToolStripMenuItem mnuAccountingSoftw;
		private ToolStripMenuItem mnuPrinterSetup;
		private ToolStripMenuItem mnuCascade;
		private ToolStripMenuItem mnuTileHorizon;
		private ToolStripMenuItem mnuTileVertical;
		private ToolStripMenuItem menuInternal;
		private ToolStripMenuItem menuHelp;
		private ToolStripMenuItem mnuArrangeIcons;
		private ToolStripMenuItem mnuContents;
		private ToolStripMenuItem mnuOpusDentalOnline;
		private ToolStripMenuItem mnuUserManager;
		private ToolStripMenuItem mnuUserGroupManager;
		private ToolStripMenuItem mnuLicense;
        private ToolStripMenuItem mnuPrintoutLabels;
		private ToolStripMenuItem mnuChildrensDentalCare;
		private ToolStripMenuItem mnuTechnicalSupportOnline;
		private ToolStripMenuItem mnuFBDOnline;
		private ToolStripMenuItem mnuSearch2;
		/// <summary>
		/// Three menu items with generic numbered names. Their text and behaviour are set by the
		/// code that initialises them, not by these declarations.
		/// </summary>
		private ToolStripMenuItem menuItem1;
		private ToolStripMenuItem menuItem2;
		private ToolStripMenuItem menuItem3;
		private ToolStripMenuItem mnuStatus;
		private ToolStripMenuItem mnuInvoicing;
		private ToolStripMenuItem mnuDanmark;
        /// <summary>
        /// A ToolStripSeparator only draws a dividing line in a menu. Its Visible property can be
        /// toggled along with the item declared after it.
        /// </summary>
        private ToolStripSeparator toolStripSeparatorMunicipalityTypeSupport;
        private ToolStripMenuItem mnuMunicipalityTypeSupport;
        private ToolStripMenuItem mnuLakarIntASV6;
        private ToolStripMenuItem mnuSocialSecurityClaim;
        private ToolStripMenuItem mnuTrygdeKassen;
        private ToolStripMenuItem mnuStonadBidrag;
        private ToolStripMenuItem mnuYrkesskade;
		private ToolStripMenuItem mnuSkjemaTandbhdl;
		private ToolStripMenuItem mnuRegningTandbhl;
		private ToolStripMenuItem mnuRegningKjeveOrt;
		private ToolStripMenuItem mnuSamleregningTrygdekontor;
		private ToolStripMenuItem mnuNSBClaim;
        private ToolStripMenuItem mnuLabInstruction;
		private ToolStripMenuItem mnuOralHealth;
		private ToolStripMenuItem mnuTannlegevakt;
		private ToolStripMenuItem mnuEdifactListeKvittering;
        private ToolStripMenuItem mnuAccountingSoftware;
        private ToolStripMenuItem mnuDigitalImaging;
		private ToolStripMenuItem mnuDenTool;
		private ToolStripMenuItem mnuDentiGroup1;
		private ToolStripMenuItem mnuDentiGroup2;
		private ToolStripMenuItem mnuPredefinedRecordTexts;
		/// <summary>
		/// A label of the project's own OpusLabel type, not a standard Label.
		/// </summary>
		private OpusLabel lblCave;
		private ToolStripMenuItem mnuHourlyRates;
		private ToolStripMenuItem mnuArrivalRegister;
		private ToolStripMenuItem mnuArrivalRegister2;
		private ToolStripMenuItem mnuSocialSecurityClaimRate;
		private ToolStripMenuItem mnuPatientCategories;
		private ToolStripMenuItem mnuDiscountGroups;
		private ToolStripMenuItem mnuPatientMedicines;
		private ToolStripMenuItem mnuSchools;
		private ToolStripMenuItem mnuRegisterCardFK;
		private ToolStripMenuItem mnuActivityAuditing;
		private ToolStripMenuItem mnuDentalRecordSetup;
		private ToolStripMenuItem mnuSMSInfo;
		private ToolStripMenuItem mnuSMSSetting;
		private ToolStripMenuItem mnuSMSMultipleAppointments;
		private ToolStripMenuItem mnuPaymentTerms;
		private ToolStripMenuItem mnuArchiveSetup;
		private ToolStripMenuItem mnuStatus2;
		private ToolStripMenuItem mnuAccountingSoftware1;
		private ToolStripMenuItem mnuPaymentTerminal;
        private ToolStripMenuItem mnuOptionsThisCompany;
        private ToolStripMenuItem mnuTreatmentGroups;
        private ToolStripMenuItem mnuDentalRecordTexts;
        private ToolStripMenuItem mnuAppmtsRecallSetup2;
		private ToolStripMenuItem menuPassword;
		private ToolStripMenuItem mnuBusinessPassword;
		private ToolStripMenuItem mnuGlbBusinessPassword1;
		private ToolStripMenuItem mnuGlbBusinessPassword3;
		private ToolStripMenuItem mnuGlbBusinessPassword4;
		private ToolStripMenuItem mnuEmployeePassword;
		private ToolStripMenuItem mnuPopulationRegister;
		private ToolStripMenuItem mnuInvoicePayment;
		private ToolStripMenuItem mnuHealthDeclaration2;
		private ToolStripMenuItem mnuPricelist;
		private ToolStripMenuItem mnuOpusMessenger;
        /// <summary>
        /// A FlowLayoutPanel places its child controls one after another in its FlowDirection and
        /// wraps them when WrapContents is true, so the order in which controls are added sets
        /// their on-screen order.
        /// </summary>
        private FlowLayoutPanel flowLayoutPanel1;
        /// <summary>
        /// This group of cmdNB buttons are plain System.Windows.Forms.Button controls, while the
        /// _cmd-prefixed fields further down use the project's OpusButton type.
        /// </summary>
        private Button cmdNBCust;
        private Button cmdNBHealth;
        private Button cmdNBNote;
        private Button cmdNBRecall;
        private Button cmdNBExamination;
        private Button cmdNBBW;
        private Button cmdNBOPG;
        private Button cmdNBXRay;
        private Button cmdNBDeceased;
        private Button cmdNBStatus;
        private Button cmdNBAnaesthesiaWanted;
        private Button cmdNoToOfferedCare;
		/// <summary>
		/// These thirteen buttons are of the OpusButton type from the imported OPUS.UI.General
		/// namespace and are named with a leading underscore, unlike the other button fields.
		/// </summary>
		private OpusButton _cmdHealth;
		private OpusButton _cmdPatient;
		private OpusButton _cmdRecord;
		private OpusButton _cmdAppointmentBook;
		private OpusButton _cmdArchive;
		private OpusButton _cmdTodays;
		private OpusButton _cmdRecall;
		private OpusButton _cmdAppointments;
		private OpusButton _cmdCash;
		private OpusButton _cmdInvoice;
		private OpusButton _cmdEconomy;
		private OpusButton _cmdPayment;
		private OpusButton _cmdUpdate;
        /// <summary>
        /// Two plain buttons with restore and close names, declared separately from the cmnuClose
        /// context menu further down, which has matching item names.
        /// </summary>
        private Button cmdRestoreForm;
        private Button cmdCloseForm;
        /// <summary>
        /// A TableLayoutPanel arranges children in a grid of rows and columns. A child's cell comes
        /// from the row and column it is added to, and its size from the panel's RowStyles and
        /// ColumnStyles.
        /// </summary>
        private TableLayoutPanel tableLayoutPanel1;
        private TableLayoutPanel tableLayoutPanel2;
        private TableLayoutPanel tableLayoutPanel3;
        /// <summary>
        /// Numbered separators between menu groups. The numbering skips 3 in this run, and
        /// toolStripSeparator3 is declared separately further down.
        /// </summary>
        private ToolStripSeparator toolStripSeparator1;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripSeparator toolStripSeparator4;
        private ToolStripSeparator toolStripSeparator5;
        private ToolStripSeparator toolStripSeparator6;
        private ToolStripSeparator toolStripSeparator7;
        private ToolStripSeparator toolStripSeparator8;
        private ToolStripSeparator toolStripSeparator9;
        private ToolStripSeparator toolStripSeparator10;
        private ToolStripSeparator toolStripSeparator11;
        private ToolStripSeparator toolStripSeparator12;
        private ToolStripSeparator toolStripSeparator13;
        /// <summary>
        /// A StatusStrip with four ToolStripStatusLabel fields declared after it. Setting a label's
        /// Text updates what the strip shows.
        /// </summary>
        private StatusStrip statusStrip2;
        private ToolStripStatusLabel lblActiveDB;
        private ToolStripStatusLabel lblActiveUser;
        private ToolStripStatusLabel lblActiveTeam;
        private ToolStripStatusLabel lblActiveOffice;
        /// <summary>
        /// A plain Label, separate from the OpusLabel declared earlier.
        /// </summary>
        private Label lblPatient;
        /// <summary>
        /// A ContextMenuStrip with three items named for close, restore down and maximize. Because
        /// it is a ToolStrip-based menu it is attached through a control's ContextMenuStrip
        /// property or shown with Show.
        /// </summary>
        private ContextMenuStrip cmnuClose;
        private ToolStripMenuItem closeToolStripMenuItem;
        private ToolStripMenuItem restoreDownToolStripMenuItem;
        private ToolStripMenuItem maximizeToolStripMenuItem;
        /// <summary>
        /// Another separator, named for the Window menu rather than numbered like the others.
        /// </summary>
        private ToolStripSeparator toolStripSeparatorWindows;
        /// <summary>
        /// These two print menu items are declared after the layout and status fields, away from
        /// the other print entries in this list. Declaration order does not affect where they
        /// appear in a menu.
        /// </summary>
        private ToolStripMenuItem mnuNewPrint;
        private ToolStripMenuItem mnuBatchPrint;
        /// <summary>
        /// A ToolStrip whose buttons are declared below as thirteen numbered ToolStripButton fields
        /// and one ToolStripComboBox. A ToolStripButton is a ToolStripItem, not a Control, so it
        /// can only appear inside a ToolStrip.
        /// </summary>
        private ToolStrip toolStrip1;
        private ToolStripButton toolStripButton1;
        private ToolStripButton toolStripButton2;
        private ToolStripButton toolStripButton3;
        private ToolStripButton toolStripButton4;
        private ToolStripButton toolStripButton5;
        private ToolStripButton toolStripButton6;
        private ToolStripButton toolStripButton7;
        private ToolStripButton toolStripButton8;
        private ToolStripButton toolStripButton9;
        private ToolStripButton toolStripButton10;
        private ToolStripButton toolStripButton11;
        private ToolStripButton toolStripButton12;
        /// <summary>
        /// A ToolStripComboBox wraps a ComboBox for use inside a ToolStrip. The wrapped control is
        /// reached through its ComboBox property.
        /// </summary>
        private ToolStripComboBox toolStripComboBox1;
        private ToolStripButton toolStripButton13;
		private ToolStripMenuItem mnuMaterials;
		private ToolStripMenuItem mnuStatistics;
		private ToolStripMenuItem mnuWaitingListStatistics;
		private ToolStripMenuItem mnuCtakt;
		private ToolStripMenuItem mnuTreatmentList;
		private ToolStripMenuItem mnuChangeLanguage;
		private ToolStripMenuItem mnuAuthoritySystem;
		private ToolStripMenuItem menuOpusWeb;
		private ToolStripMenuItem mnuAppointmentStatistics;
		private ToolStripMenuItem mnuOpusEconomy;
		private ToolStripMenuItem menuOptAllEmployeesAppointmentbook;
		private ToolStripMenuItem menuOptActiveEmployeeAppointmentbook;
		private ToolStripMenuItem mnuPlannerAll;
		private ToolStripMenuItem mnuPlannerOwn;
		private ToolStripMenuItem mnuResources;
		private ToolStripMenuItem mnuPreblock;
		private ToolStripMenuItem mnuPredefinedBookings;
		private ToolStripMenuItem mnuAppointmentBookTexts;
		private ToolStripMenuItem mnuPlannerEmployee;
		private ToolStripMenuItem mnuSchema;
		private ToolStripMenuItem menuWatchList;
		private ToolStripMenuItem mnuWatchListAll;
		private ToolStripMenuItem mnuAbsenteeAppmnts;
		private ToolStripMenuItem mnuCancelledAppmnts;
		private ToolStripMenuItem mnuWatchListWaitingList;
		private ToolStripMenuItem mnuQCS;
		private ToolStripMenuItem mnuPlannedTreatment;
        private ToolStripMenuItem mnuAnnouncement;
        private Button cmdNBTextRecord;
        private ToolStripMenuItem mnuRegisterCardFK65;
        private ToolStripMenuItem mnuEmailSettings;
        /// <summary>
        /// This OpusButton has no underscore prefix, unlike the _cmd-named OpusButton fields above.
        /// Its naming follows the plain cmd fields even though its type matches the others.
        /// </summary>
        private OpusButton cmdFKPatientInfo;
        private ToolStripMenuItem mnuFKTVR2008List;
        private ToolStripMenuItem mnuInfoChannel;
        private ToolStripMenuItem mnuPreDefDentalContract;
        private ToolStripMenuItem mnuDentalCareContract2008list;
        private ToolStripMenuItem mnuClaimFK_FK65Plus_Patient;
		private ToolStripMenuItem mnuSkjemaTandbhdl08;
        private ToolStripMenuItem mnuSkjemaTandbhdl09;
        private ToolStripMenuItem mnuSamleregningTrygdekontor08;
        private ToolStripMenuItem mnuSamleregningTrygdekontor09;
        private ToolStripMenuItem mnuHCP;
        private ToolStripMenuItem mnuInitialComp1;
        private ToolStripMenuItem mnuInitialComp2;
        private ToolStripMenuItem mnuInitialComp2008;
        private ToolStripMenuItem mnuStartTreatmentPeriod;
        private ToolStripMenuItem mnuTreatmentPeriod;
        private ToolStripMenuItem mnuTreatmentPeriodTVR2008;
        private ToolStripMenuItem mnuRecallSettingsToolStripMenuItem;
        private ToolStripMenuItem mnuExternalServicesThisProvider;
        private ToolStripMenuItem mnuExternalServicesDatabase;
        private ToolStripMenuItem mnuExternalServicesBusiness;
        /// <summary>
        /// A ToolStripButton declared apart from the numbered toolstrip buttons above. It becomes
        /// part of a strip only when added to that strip's Items collection.
        /// </summary>
        private ToolStripButton toolStripButtonP2P;
        private ToolStripMenuItem mnuTreatmentPeriod2;
        private ToolStripMenuItem recallSettingsToolStripMenuItem;
        /// <summary>
        /// Another OpusButton declared away from the earlier group of thirteen.
        /// </summary>
        private OpusButton _cmdCard;
        private ToolStripMenuItem hELFOApplikasjonskvitteringerToolStripMenuItem;
        private ToolStripMenuItem mnuAuthorizationAssignment;
		private ToolStripMenuItem mnuPaymentSurvey2;
		private ToolStripMenuItem mnuPatientLockDentalRecord;
		private ToolStripMenuItem mnuPredefinedMacros;
		private ToolStripMenuItem mnuPivotReports;
        private ToolStripMenuItem mnuE_prescription;
        private ToolStripMenuItem mnuCreateEprescription;
        private ToolStripMenuItem mnuViewEPrescriptionHistory;
        private ToolStripMenuItem mnuALVENIA;
        private ToolStripMenuItem mnuAlveniaStatusSearch;
        private ToolStripMenuItem mnuAlveniaPatientStatus;
        private ToolStripMenuItem mnuAlveniaTreatmentGroups;
        private ToolStripMenuItem mnuAlveniaNewEmployee;
        private ToolStripMenuItem galbemexSamhandlingLinkToolStripMenuItem;
        /// <summary>
        /// Two more OpusButton fields with underscore names, declared among menu items rather than
        /// with the other buttons.
        /// </summary>
        private OpusButton _cmdALVENIAStatus;
        private OpusButton _cmdALVENIASearch;
        private ToolStripMenuItem mnuTannlegevakten;
        private OpusButton cmdPediatric;
        private ToolStripMenuItem mnuChildrenDentalCareStatistics;
        /// <summary>
        /// Three OpusButton fields declared together, with names for a message central and two
        /// notification sources.
        /// </summary>
        private OpusButton _cmdMessageCentral;
        private OpusButton _cmdSFMNotifications;
        private OpusButton _cmdFMNotifications;
        private ToolStripMenuItem mnuEditTemplates;
        private ToolStripMenuItem mnuCountyInvoicing;
        private ToolStripMenuItem mnuEconomicSchedularStatistics;
        private ToolStripMenuItem mnuSamleregningTrygdekontor13;
        private ToolStripMenuItem mnuSkjemaTandbhdl13;
		private ToolStripMenuItem mnuPatientCategoryStatistics;
		private ToolStripMenuItem mnuPrintoutTextsPerBusiness;
        private ToolStripMenuItem mnuGradientGUI;
        private ToolStripMenuItem mnuBookingModelList;
        private ToolStripMenuItem mnuPreblockModelList;
        private ToolStripMenuItem mnuDeviationStatistics;
        private ToolStripMenuItem mnuBookingCategory;
        private ToolStripMenuItem userPKILoginListToolStripMenuItem;
        private ToolStripMenuItem mnuEreceptNorwayStartPatient;
        private ToolStripMenuItem mnuEreceptNorwayStartInbox;
        private ToolStripMenuItem mnuEreceptNorwayPresInUse;
        private ToolStripMenuItem mnuEreceptNorwayStopPatient;
        private ToolStripMenuItem mnuSkjemaTandbhdl14;
        private ToolStripMenuItem mnuSamleregningTrygdekontor14;
		private ToolStripMenuItem mnuDistrict;
		private ToolStripMenuItem mnuPerioStatistics;
		private ToolStripMenuItem mnuIcelandSjukra;
        private ToolStripMenuItem mnuPrescriptionLists;
        private ToolStripMenuItem mnuPrescriptionListsOwn;
        private ToolStripMenuItem mnuSamleregningTrygdekontor15;
        private ToolStripMenuItem mnuSkjemaTandbhdl15;
        private ToolStripMenuItem mnuExaminationForm;
        private ToolStripMenuItem mnuExaminationFormSv3;
        private ToolStripMenuItem mnuExaminationFormSv3Shm;
        private ToolStripMenuItem mnuSkjemaTandbhdl16;
        private ToolStripMenuItem mnuSamleregningTrygdekontor16;
        private ToolStripMenuItem mnuChildAllowanceReport;
        private ToolStripMenuItem mnuSkjemaTandbhdl17;
        private ToolStripMenuItem mnuSamleregningTrygdekontor17;
        private ToolStripMenuItem mnuCredicare;
        private ToolStripMenuItem mnuListOfPriceLists;
        private ToolStripMenuItem mnuNhnforkeregSettings;
        /// <summary>
        /// A plain Button declared between menu items, separate from the cmdNB group.
        /// </summary>
        private Button cmdTHInsurance;
        private ToolStripMenuItem mnuSkjemaTandbhdl18;
        private ToolStripMenuItem mnuSamleregningTrygdekontor18;
        private ToolStripMenuItem mnuSveaFinans;
        private ToolStripMenuItem mnuSNOMED;
        private ToolStripMenuItem mnuSkjemaTandbhdl19;
        private ToolStripMenuItem mnuSamleregningTrygdekontor19;
        private ToolStripMenuItem menuEmailList;
        private ToolStripMenuItem mnuEmailSent;
        private ToolStripMenuItem mnuReprintReconciliation;
        private ToolStripMenuItem mnuSkjemaTandbhdl20;
        private ToolStripMenuItem mnuSamleregningTrygdekontor20;
        private ToolStripMenuItem mnuPayzmart;
        private ToolStripMenuItem mnuReconciliation;
        private ToolStripMenuItem mnuSamleregningTrygdekontor21;
        private ToolStripMenuItem mnuSkjemaTandbhdl21;
        private ToolStripMenuItem mnuPayEx;
        private ToolStripMenuItem mnuBusinessDimensions;
        /// <summary>
        /// This is the only control field declared internal rather than private, so any code in the
        /// same assembly, not just this form, can read the button and change its properties.
        /// </summary>
        internal OpusButton cmdHelfoInfo;
        private ToolStripMenuItem mnuSkjemaTandbhdl22;
        private ToolStripMenuItem mnuSamleregningTrygdekontor22;
        private ToolStripMenuItem mnuSectraPacs;
        /// <summary>
        /// Declared here rather than with the numbered separators above. Its name fills the gap in
        /// that numbering.
        /// </summary>
        private ToolStripSeparator toolStripSeparator3;
        private ToolStripMenuItem mnuIcelandSickFormsAndCertificates;
        private ToolStripMenuItem mnuIcelandInjuryCertificate;
        private ToolStripMenuItem mnuIcelandChangeOfApprovedApplication;
        private ToolStripMenuItem mnuIcelandInquiriesToSjukra;
        private ToolStripMenuItem mnuIcelandConfirmationOfJawProsthesisSurgery;
        private ToolStripMenuItem mnuIcelandReimbursementOfDentalCosts;
        private ToolStripMenuItem mnuIcelandReimbursementOfOrthodonticCosts;
        private ToolStripMenuItem mnuIcelandParticipationInDentalCosts;
        private ToolStripMenuItem mnuIcelandRegistrationInCustomerRegister;
        private ToolStripMenuItem mnuIcelandAdditionalRegistrationInRegister;
        private ToolStripMenuItem mnuIcelandAgreementBetweenSjukraAndUser;
        private ToolStripMenuItem mnuSignatureDevice;
        private ToolStripMenuItem mnuHealthID;
        private ToolStripMenuItem mnuAccessionNumber;
        private ToolStripMenuItem mnuRadiographicExamType;
        private ToolStripMenuItem mnuRadiographicLocation;
        private ToolStripMenuItem mnuRivr;
        private ToolStripMenuItem mnuDentalRecordSettings;
        /// <summary>
        /// A menu named for SFM, with its entries declared after it and split by two more
        /// separators. These items sit beside the two SFM controller fields declared near the top
        /// of the class.
        /// </summary>
        private ToolStripMenuItem menuSFM;
        private ToolStripMenuItem mnuSFM;
        private ToolStripMenuItem mnuSFMEnterprisePortal;
        private ToolStripMenuItem mnuSFMHealthcarePortal;
        private ToolStripSeparator toolStripSeparator14;
        private ToolStripMenuItem mnuSfmSync;
        private ToolStripSeparator toolStripSeparator15;
        private ToolStripMenuItem mnuSfmResetPin;
        /// <summary>
        /// The last declared control. Its menu entry opens nothing by itself; any action comes from
        /// the Click handler wired to it.
        /// </summary>
        private ToolStripMenuItem mnuRemoteHelpBeyondTrust;
		#endregion

        /// <summary>
        /// Declares the shell32 ShellExecute function through P/Invoke. With the default CharSet
        /// for DllImport, the runtime looks for the exact entry name and then its ANSI variant, and
        /// marshals the string arguments as ANSI. The int result is the function's return value as
        /// Win32 defines it, where values greater than 32 mean success. nShowCmd takes a Win32 SW_
        /// show-window value. Being public and static, it can be called from anywhere without a
        /// form instance.
        /// </summary>
        [DllImport("shell32.dll", EntryPoint = "ShellExecute")]
        public static extern int ShellExecute(int hwnd, string lpOperation, string lpFile, string lpParameters, string lpDirectory, int nShowCmd);
	}
}
