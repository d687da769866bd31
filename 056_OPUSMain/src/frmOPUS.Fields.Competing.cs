/*
 * Declares the per-instance state of the sealed, partial main form frmOPUS, so every other partial
 * part of the class reads and writes these same fields. The fields hold controller objects and
 * mode flags, Win32 message numbers, the controls built for the form, and a set of warning flags.
 * Only two fields get values in initializers: a UIScheduler instance and a start-time stamp. These
 * run when the form object is constructed, before the frmBase constructor body. All other fields
 * start at their language defaults (null, false or 0) until some method assigns them. The class
 * also imports the Win32 ShellExecute function so it can be called without a form instance.
 */
using System;
using System.Runtime.InteropServices;

namespace OPUS.Main
{
	public sealed partial class frmOPUS : OPUS.UI.General.frmBase
	{
		#region Private Variables.
        /// <summary>
        /// Explicitly set to null, which is also the default for a reference field, so the form
        /// starts with no global object and any member access through this field before assignment
        /// throws NullReferenceException.
        /// </summary>
        private OPUS.Global.OpusGlobal _objGlobal = null;
        /// <summary>
        /// Has no initializer, so it is null when the form is constructed; code using it must
        /// assign it first or check for null.
        /// </summary>
        private OPUS.BusinessLogic.Controllers.PayTerminalController _payTerminalController;

        /// <summary>
        /// The only flag here that starts as true; any code testing it sees true from construction
        /// until some method sets it to false.
        /// </summary>
        private bool _loadingData = true;
        /// <summary>
        /// Created in a field initializer, so it exists before the frmBase constructor and this
        /// class's constructor body run; each form instance gets its own scheduler object, not a
        /// shared one.
        /// </summary>
        private OPUS.UI.Scheduler.UIScheduler _objUIScheduler =
            new OPUS.UI.Scheduler.UIScheduler();
        /// <summary>
        /// Starts false; pairs by declaration order with the search start time below but is not
        /// tied to it by the language, so each must be updated separately.
        /// </summary>
        private bool _isSearchingEmployee = false;
        /// <summary>
        /// DateTime.Now is read once when the form object is constructed, not when it is shown, and
        /// holds local time (Kind is Local); code needing a fresh stamp must assign it again.
        /// </summary>
        private DateTime _startSearchTime = DateTime.Now;
        /// <summary>
        /// A byte holds only 0 to 255, and in the default unchecked context arithmetic wraps
        /// silently: assigning (byte)(255 + 1) gives 0.
        /// </summary>
        private byte _empNoDigits = 0;
        /// <summary>
        /// Null until assigned, like the controller fields that follow; the field type comes from
        /// the OPUS.Original namespace.
        /// </summary>
        private OPUS.Original.Service _classicServiceObject = null;

        /// <summary>
        /// Declared with no access modifier, so it is private, as are the other bare fields here;
        /// an int that starts at 0 and can go negative if decremented below zero.
        /// </summary>
        int _lockCount = 0;
        /// <summary>
        /// Null when the form is built; nothing in these declarations creates this object, so each
        /// use relies on an earlier assignment.
        /// </summary>
        private Rallavik.DentalInfoIntegration.Server.DentalInfoController _dentalInfoController;
        /// <summary>
        /// This controller and the poller below are separate fields of separate types, so assigning
        /// one does not assign the other.
        /// </summary>
        private OPUS.BusinessLogic.Controllers.EprescriptionController _ePrescriptionController;
        private OPUS.BusinessLogic.Controllers.EprescriptionPollerController _pollerController;
        /// <summary>
        /// Boolean is the same type as bool, so this behaves exactly like the other flags and
        /// starts false.
        /// </summary>
        private Boolean _openForskrivningsModul = false;
        /// <summary>
        /// Reference field with no initializer, so it starts null like the other controller fields.
        /// </summary>
        private Rallavik.EPrescription.Finnish.FinnishEPrescriptionController _finnishEPrescriptionController;

        /// <summary>
        /// A public mutable field rather than a property, so any code holding a reference to the
        /// form can read or change it directly, with no setter logic or change notification; starts
        /// false.
        /// </summary>
        public bool IsSieExportScheduled = false;
        /// <summary>
        /// Also public and starting false; the identifier is used exactly as spelled, so references
        /// elsewhere must match it letter for letter.
        /// </summary>
        public bool ElderixCommnandFromV8Allowed = false;
        /// <summary>
        /// Private by default because it has no modifier; starts false.
        /// </summary>
        bool _v8Hybrid = false;
        /// <summary>
        /// Starts false for each new form instance, so its value does not carry over between form
        /// objects.
        /// </summary>
        private bool _elderixCommandWarningDisplayed = false;
        bool _elderixPerformingLogout = false;
        /// <summary>
        /// These two strings start as null, not as empty strings; a test that must treat null and
        /// "" alike should use string.IsNullOrEmpty.
        /// </summary>
        string _elderixCommand;
        string _elderixFilename;

        /// <summary>
        /// Starts at 0; the three strings after it start as null, so code reading them should not
        /// assume a value has been stored.
        /// </summary>
        int _fmInboxUserId;
        string _fmInboxUsername;
        string _fmInboxPassword;
        /// <summary>
        /// A string field with no initializer, so null until assigned.
        /// </summary>
        string _fmHerId;

        /// <summary>
        /// The controller and viewer controller are independent fields; either may be null while
        /// the other is set.
        /// </summary>
        OPUS.BusinessLogic.Controllers.SfmController _sfmController;
        OPUS.BusinessLogic.Controllers.SfmViewerController _sfmViewerController;

        /// <summary>
        /// Holds a CancellationTokenSource despite the field name; Cancel() on it signals every
        /// token obtained from its Token property, a cancelled source cannot be reset, so starting
        /// over needs a new instance, and the type implements IDisposable.
        /// </summary>
        System.Threading.CancellationTokenSource _cancellationToken;

        /// <summary>
        /// Private flag that starts false.
        /// </summary>
        private bool _isUIO = false;

        #endregion

        /// <summary>
        /// Win32 message number 0x1C (28 decimal), sent when a window of a different application is
        /// about to be activated or deactivated; wParam is nonzero on activation and zero on
        /// deactivation.
        /// </summary>
        const int WM_ACTIVATEAPP = 0x1C;

        /// <summary>
        /// Win32 message number 0x4A (74 decimal), by which another process passes a block of data;
        /// lParam points to a COPYDATASTRUCT whose memory is valid only while the message is being
        /// handled, so the receiver must copy the data before returning.
        /// </summary>
        const int WM_COPYDATA = 0x4A;

        #region Designer Variables.
        /// <summary>
        /// The container WinForms uses to group non-visual components so they can be disposed
        /// together; null until assigned.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Declaring a ToolStripMenuItem field shows nothing by itself; an item appears only after
        /// it is added to this strip's Items or to another item's DropDownItems collection.
        /// </summary>
        private System.Windows.Forms.MenuStrip mainMenu1;
        /// <summary>
        /// A ContextMenuStrip pops up only when a control's ContextMenuStrip property points to it
        /// or when Show is called on it.
        /// </summary>
        private System.Windows.Forms.ContextMenuStrip contextMenu1;
        /// <summary>
        /// A plain ComboBox on the form, separate from the ToolStripComboBox further down; the two
        /// share no items unless code copies them.
        /// </summary>
        private System.Windows.Forms.ComboBox cboEmployee;
        private System.Windows.Forms.ToolStripMenuItem mnuTools;
        private System.Windows.Forms.ToolStripMenuItem mnuAllProvInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuActiveProvInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuDBManager;
        /// <summary>
        /// Uses the older System.Windows.Forms.ContextMenu class, not a ToolStrip type, so it takes
        /// MenuItem children rather than ToolStripMenuItem objects, and its Show takes a control
        /// and a point.
        /// </summary>
        private System.Windows.Forms.ContextMenu mnuBusiness;
        /// <summary>
        /// A standard Button declared next to the ContextMenu above; the two are linked only if
        /// code wires them together.
        /// </summary>
        private System.Windows.Forms.Button cmdBusiness;
        private System.Windows.Forms.ToolStripMenuItem mnuOfficeManager;
        private System.Windows.Forms.ToolStripMenuItem mnuArchiveList;
        private System.Windows.Forms.ToolStripMenuItem mnuAbout;
        /// <summary>
        /// A field whose name starts with a capital letter, unlike the mnu-prefixed items; it is
        /// still a private ToolStripMenuItem.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem LicenseProfile;
        private System.Windows.Forms.ToolStripMenuItem mnuActiveCompanyInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuActiveOrgInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuToday;
        private System.Windows.Forms.ToolStripMenuItem mnuDRStatistic;
        private System.Windows.Forms.ToolStripMenuItem mnuActiveEnterpriseTreatmentGroups;
        private System.Windows.Forms.ToolStripMenuItem menuFile;
        private System.Windows.Forms.ToolStripMenuItem mnuLogOut;
        private System.Windows.Forms.ToolStripMenuItem menuArchive;
        private System.Windows.Forms.ToolStripMenuItem menuPatient;
        private System.Windows.Forms.ToolStripMenuItem menuAccounting;
        private System.Windows.Forms.ToolStripMenuItem mnuTurnoverSurvey;
        private System.Windows.Forms.ToolStripMenuItem mnuInitialBalance;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientBalanceReport;
        private System.Windows.Forms.ToolStripMenuItem mnuPartialInvoice;
        private System.Windows.Forms.ToolStripMenuItem menuPrint;
        private System.Windows.Forms.ToolStripMenuItem mnuPrescription;
        private System.Windows.Forms.ToolStripMenuItem mnuSelectEmployee;
        private System.Windows.Forms.ToolStripMenuItem mnuUpdate;
        private System.Windows.Forms.ToolStripMenuItem mnuCloseOpenWindows;
        private System.Windows.Forms.ToolStripMenuItem mnuRegCard;
        private System.Windows.Forms.ToolStripMenuItem mnuHealthDeclaration1;
        private System.Windows.Forms.ToolStripMenuItem mnuDentalRecord1;
        private System.Windows.Forms.ToolStripMenuItem mnuAppointmentBook1;
        private System.Windows.Forms.ToolStripMenuItem mnuExitOpus;
        private System.Windows.Forms.ToolStripMenuItem mnuNewCard;
        private System.Windows.Forms.ToolStripMenuItem mnuSelectPatient;
        private System.Windows.Forms.ToolStripMenuItem mnuRecallData;
        private System.Windows.Forms.ToolStripMenuItem mnuAppointments;
        private System.Windows.Forms.ToolStripMenuItem mnuImpressionTrays;
        private System.Windows.Forms.ToolStripMenuItem mnuLastCheckUps;
        private System.Windows.Forms.ToolStripMenuItem mnuNotes;
        private System.Windows.Forms.ToolStripMenuItem mnuDeletedPeriodonticsCharts;
        private System.Windows.Forms.ToolStripMenuItem mnuTextRecord;
        private System.Windows.Forms.ToolStripMenuItem mnuCashCardPayment;
        private System.Windows.Forms.ToolStripMenuItem mnuCompletedTreatmentInvoicing;
        private System.Windows.Forms.ToolStripMenuItem mnuPlannedTreatmentInvoicing;
        private System.Windows.Forms.ToolStripMenuItem menuAutomaticEntryOfPayments;
        private System.Windows.Forms.ToolStripMenuItem mnuReadFile;
        private System.Windows.Forms.ToolStripMenuItem mnuShowReports;
        private System.Windows.Forms.ToolStripMenuItem mnuPaymentSurvey;
        private System.Windows.Forms.ToolStripMenuItem mnuPayableSurvey;
        private System.Windows.Forms.ToolStripMenuItem mnuCalculator;
        private System.Windows.Forms.ToolStripMenuItem mnuFKRecord;
        private System.Windows.Forms.ToolStripMenuItem mnuFKRecord65;
        private System.Windows.Forms.ToolStripMenuItem mnuCostEstimate;
        private System.Windows.Forms.ToolStripMenuItem mnuDentalRecord2;
        private System.Windows.Forms.ToolStripMenuItem mnuInsuranceSettlement;
        private System.Windows.Forms.ToolStripMenuItem mnuPersDataActPrOut;
        private System.Windows.Forms.ToolStripMenuItem mnuAppointmentCard;
        private System.Windows.Forms.ToolStripMenuItem mnuEmptyHealthDeclaration;
        private System.Windows.Forms.ToolStripMenuItem mnuAppointmentBook2;
        private System.Windows.Forms.ToolStripMenuItem mnuInvoices;
        private System.Windows.Forms.ToolStripMenuItem mnuPrintScreen;
        private System.Windows.Forms.ToolStripMenuItem mnuSendSMS1;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientWaitingList;
        private System.Windows.Forms.ToolStripMenuItem menuReports;
        private System.Windows.Forms.ToolStripMenuItem menuOptAllEmployees;
        private System.Windows.Forms.ToolStripMenuItem mnuReportTexts;
        private System.Windows.Forms.ToolStripMenuItem menuOptActiveEmployee;
        private System.Windows.Forms.ToolStripMenuItem menuOptActiveOffice;
        private System.Windows.Forms.ToolStripMenuItem menuOptActiveEnterprise;
        private System.Windows.Forms.ToolStripMenuItem menuWindow;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientLoyalty;
        private System.Windows.Forms.ToolStripMenuItem mnuSubscription;
        private System.Windows.Forms.ToolStripMenuItem mnuRecieptsInvoices;
        private System.Windows.Forms.ToolStripMenuItem mnuRefEpi;
        private System.Windows.Forms.ToolStripMenuItem mnuActivityEventLog;
        private System.Windows.Forms.ToolStripMenuItem menuSMSList;
        private System.Windows.Forms.ToolStripMenuItem mnuSent;
        private System.Windows.Forms.ToolStripMenuItem mnuRecieved;
        private System.Windows.Forms.ToolStripMenuItem mnuAutomaticRecall;
        private System.Windows.Forms.ToolStripMenuItem mnuSendSMS2;
        private System.Windows.Forms.ToolStripMenuItem mnuWordProcessor;
        private System.Windows.Forms.ToolStripMenuItem menuCorrection;
        private System.Windows.Forms.ToolStripMenuItem mnuPatient;
        private System.Windows.Forms.ToolStripMenuItem menuImport;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientData1;
        private System.Windows.Forms.ToolStripMenuItem menuExport;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientData2;
        private System.Windows.Forms.ToolStripMenuItem mnuDatabaseConnections;
        private System.Windows.Forms.ToolStripMenuItem mnuServiceFunctions;
        private System.Windows.Forms.ToolStripMenuItem menuThisWorkstation;
        private System.Windows.Forms.ToolStripMenuItem mnuGeneral;
        private System.Windows.Forms.ToolStripMenuItem mnuOptAppointmentBook;
        private System.Windows.Forms.ToolStripMenuItem mnuDigtalImgSoftw;
        private System.Windows.Forms.ToolStripMenuItem mnuAccountingSoftw;
        private System.Windows.Forms.ToolStripMenuItem mnuPrinterSetup;
        private System.Windows.Forms.ToolStripMenuItem mnuCascade;
        private System.Windows.Forms.ToolStripMenuItem mnuTileHorizon;
        private System.Windows.Forms.ToolStripMenuItem mnuTileVertical;
        private System.Windows.Forms.ToolStripMenuItem menuInternal;
        private System.Windows.Forms.ToolStripMenuItem menuHelp;
        private System.Windows.Forms.ToolStripMenuItem mnuArrangeIcons;
        private System.Windows.Forms.ToolStripMenuItem mnuContents;
        private System.Windows.Forms.ToolStripMenuItem mnuOpusDentalOnline;
        private System.Windows.Forms.ToolStripMenuItem mnuUserManager;
        private System.Windows.Forms.ToolStripMenuItem mnuUserGroupManager;
        private System.Windows.Forms.ToolStripMenuItem mnuLicense;
        private System.Windows.Forms.ToolStripMenuItem mnuPrintoutLabels;
        private System.Windows.Forms.ToolStripMenuItem mnuChildrensDentalCare;
        private System.Windows.Forms.ToolStripMenuItem mnuTechnicalSupportOnline;
        private System.Windows.Forms.ToolStripMenuItem mnuFBDOnline;
        private System.Windows.Forms.ToolStripMenuItem mnuSearch2;
        /// <summary>
        /// The generic names menuItem1 to menuItem3 say nothing about their function, so check
        /// their wiring before changing them.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem menuItem1;
        private System.Windows.Forms.ToolStripMenuItem menuItem2;
        private System.Windows.Forms.ToolStripMenuItem menuItem3;
        private System.Windows.Forms.ToolStripMenuItem mnuStatus;
        private System.Windows.Forms.ToolStripMenuItem mnuInvoicing;
        private System.Windows.Forms.ToolStripMenuItem mnuDanmark;
        private System.Windows.Forms.ToolStripMenuItem mnuLakarIntASV6;
        private System.Windows.Forms.ToolStripMenuItem mnuSocialSecurityClaim;
        private System.Windows.Forms.ToolStripMenuItem mnuTrygdeKassen;
        private System.Windows.Forms.ToolStripMenuItem mnuStonadBidrag;
        private System.Windows.Forms.ToolStripMenuItem mnuYrkesskade;
        /// <summary>
        /// Menu items of this family differ only by numeric suffix, and each is a separate field,
        /// so adding another one needs its own field, its own creation and its own place in a
        /// DropDownItems collection.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl;
        private System.Windows.Forms.ToolStripMenuItem mnuRegningTandbhl;
        private System.Windows.Forms.ToolStripMenuItem mnuRegningKjeveOrt;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor;
        private System.Windows.Forms.ToolStripMenuItem mnuNSBClaim;
        private System.Windows.Forms.ToolStripMenuItem mnuLabInstruction;
        private System.Windows.Forms.ToolStripMenuItem mnuOralHealth;
        private System.Windows.Forms.ToolStripMenuItem mnuTannlegevakt;
        private System.Windows.Forms.ToolStripMenuItem mnuEdifactListeKvittering;
        private System.Windows.Forms.ToolStripMenuItem mnuAccountingSoftware;
        private System.Windows.Forms.ToolStripMenuItem mnuDigitalImaging;
        private System.Windows.Forms.ToolStripMenuItem mnuDenTool;
        private System.Windows.Forms.ToolStripMenuItem mnuDentiGroup1;
        private System.Windows.Forms.ToolStripMenuItem mnuDentiGroup2;
        private System.Windows.Forms.ToolStripMenuItem mnuPredefinedRecordTexts;
        private System.Windows.Forms.ToolStripMenuItem mnuHourlyRates;
        private System.Windows.Forms.ToolStripMenuItem mnuArrivalRegister;
        private System.Windows.Forms.ToolStripMenuItem mnuArrivalRegister2;
        private System.Windows.Forms.ToolStripMenuItem mnuSocialSecurityClaimRate;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientCategories;
        private System.Windows.Forms.ToolStripMenuItem mnuDiscountGroups;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientMedicines;
        private System.Windows.Forms.ToolStripMenuItem mnuSchools;
        private System.Windows.Forms.ToolStripMenuItem mnuRegisterCardFK;
        private System.Windows.Forms.ToolStripMenuItem mnuActivityAuditing;
        private System.Windows.Forms.ToolStripMenuItem mnuDentalRecordSetup;
        private System.Windows.Forms.ToolStripMenuItem mnuSMSInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuSMSSetting;
        private System.Windows.Forms.ToolStripMenuItem mnuSMSMultipleAppointments;
        private System.Windows.Forms.ToolStripMenuItem mnuPaymentTerms;
        private System.Windows.Forms.ToolStripMenuItem mnuArchiveSetup;
        private System.Windows.Forms.ToolStripMenuItem mnuStatus2;
        private System.Windows.Forms.ToolStripMenuItem mnuAccountingSoftware1;
        private System.Windows.Forms.ToolStripMenuItem mnuPaymentTerminal;
        private System.Windows.Forms.ToolStripMenuItem mnuOptionsThisCompany;
        private System.Windows.Forms.ToolStripMenuItem mnuTreatmentGroups;
        private System.Windows.Forms.ToolStripMenuItem mnuDentalRecordTexts;
        private System.Windows.Forms.ToolStripMenuItem mnuAppmtsRecallSetup2;
        private System.Windows.Forms.ToolStripMenuItem menuPassword;
        private System.Windows.Forms.ToolStripMenuItem mnuPopulationRegister;
        private System.Windows.Forms.ToolStripMenuItem mnuInvoicePayment;
        private System.Windows.Forms.ToolStripMenuItem mnuHealthDeclaration2;
        private System.Windows.Forms.ToolStripMenuItem mnuPricelist;
        /// <summary>
        /// Typed as OpusLabel rather than Label, so any members that type adds are available here.
        /// </summary>
        private OPUS.UI.General.OpusLabel lblCave;
        private System.Windows.Forms.ToolStripMenuItem mnuBusinessPassword;
        private System.Windows.Forms.ToolStripMenuItem mnuGlbBusinessPassword1;
        private System.Windows.Forms.ToolStripMenuItem mnuGlbBusinessPassword3;
        private System.Windows.Forms.ToolStripMenuItem mnuGlbBusinessPassword4;
        private System.Windows.Forms.ToolStripMenuItem mnuEmployeePassword;
        private System.Windows.Forms.ToolStripMenuItem mnuOpusMessenger;
        /// <summary>
        /// A FlowLayoutPanel places its children in the order of its Controls collection, wrapping
        /// when space runs out, so field order here does not decide their placement.
        /// </summary>
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        /// <summary>
        /// The cmdNB buttons are plain Button controls, unlike the OpusButton fields below, so
        /// members that only OpusButton declares cannot be used on them.
        /// </summary>
        private System.Windows.Forms.Button cmdNBCust;
        private System.Windows.Forms.Button cmdNBHealth;
        private System.Windows.Forms.Button cmdNBNote;
        private System.Windows.Forms.Button cmdNBRecall;
        private System.Windows.Forms.Button cmdNBExamination;
        private System.Windows.Forms.Button cmdNBBW;
        private System.Windows.Forms.Button cmdNBOPG;
        private System.Windows.Forms.Button cmdNBXRay;
        private System.Windows.Forms.Button cmdNBDeceased;
        private System.Windows.Forms.Button cmdNBStatus;
        private System.Windows.Forms.Button cmdNBAnaesthesiaWanted;
        private System.Windows.Forms.Button cmdNoToOfferedCare;
        /// <summary>
        /// The _cmd fields are OpusButton instances; code that treats them as Button works through
        /// inheritance only if OpusButton derives from Button.
        /// </summary>
        private OPUS.UI.General.OpusButton _cmdHealth;
        private OPUS.UI.General.OpusButton _cmdPatient;
        private OPUS.UI.General.OpusButton _cmdRecord;
        private OPUS.UI.General.OpusButton _cmdAppointmentBook;
        private OPUS.UI.General.OpusButton _cmdArchive;
        private OPUS.UI.General.OpusButton _cmdTodays;
        private OPUS.UI.General.OpusButton _cmdRecall;
        private OPUS.UI.General.OpusButton _cmdAppointments;
        private OPUS.UI.General.OpusButton _cmdCash;
        private OPUS.UI.General.OpusButton _cmdInvoice;
        private OPUS.UI.General.OpusButton _cmdEconomy;
        private OPUS.UI.General.OpusButton _cmdPayment;
        private OPUS.UI.General.OpusButton _cmdUpdate;
        /// <summary>
        /// Two plain buttons beside the table layout panels; their behaviour depends entirely on
        /// the event handlers attached to them.
        /// </summary>
        private System.Windows.Forms.Button cmdRestoreForm;
        private System.Windows.Forms.Button cmdCloseForm;
        /// <summary>
        /// A TableLayoutPanel positions each child by row and column cell, so moving a control
        /// means changing its cell, not its declaration order.
        /// </summary>
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        /// <summary>
        /// Separator numbers here skip 3, and toolStripSeparator3 is declared much later; names and
        /// field order do not affect menus, where each separator sits by its index in an Items
        /// collection.
        /// </summary>
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator6;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator7;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator8;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator9;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator10;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator11;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator12;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator13;
        /// <summary>
        /// A StatusStrip whose ToolStripStatusLabel fields below each show only their own Text,
        /// updated independently of one another.
        /// </summary>
        private System.Windows.Forms.StatusStrip statusStrip2;
        private System.Windows.Forms.ToolStripStatusLabel lblActiveDB;
        private System.Windows.Forms.ToolStripStatusLabel lblActiveUser;
        private System.Windows.Forms.ToolStripStatusLabel lblActiveTeam;
        private System.Windows.Forms.ToolStripStatusLabel lblActiveOffice;
        private System.Windows.Forms.Label lblPatient;
        /// <summary>
        /// A second ContextMenuStrip whose close, restore and maximize items are separate fields;
        /// showing this strip shows only the items added to its Items collection.
        /// </summary>
        private System.Windows.Forms.ContextMenuStrip cmnuClose;
        private System.Windows.Forms.ToolStripMenuItem closeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem restoreDownToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem maximizeToolStripMenuItem;
        /// <summary>
        /// Separator with a descriptive name, unlike the numbered ones; it appears only where it is
        /// inserted into an Items collection.
        /// </summary>
        private System.Windows.Forms.ToolStripSeparator toolStripSeparatorWindows;
        private System.Windows.Forms.ToolStripMenuItem mnuNewPrint;
        private System.Windows.Forms.ToolStripMenuItem mnuBatchPrint;
        /// <summary>
        /// A ToolStrip holding the numbered ToolStripButton fields; a ToolStripButton is not a
        /// Control, so it has no Controls collection and takes focus through its owning strip.
        /// </summary>
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton toolStripButton1;
        private System.Windows.Forms.ToolStripButton toolStripButton2;
        private System.Windows.Forms.ToolStripButton toolStripButton3;
        private System.Windows.Forms.ToolStripButton toolStripButton4;
        private System.Windows.Forms.ToolStripButton toolStripButton5;
        private System.Windows.Forms.ToolStripButton toolStripButton6;
        private System.Windows.Forms.ToolStripButton toolStripButton7;
        private System.Windows.Forms.ToolStripButton toolStripButton8;
        private System.Windows.Forms.ToolStripButton toolStripButton9;
        private System.Windows.Forms.ToolStripButton toolStripButton10;
        private System.Windows.Forms.ToolStripButton toolStripButton11;
        private System.Windows.Forms.ToolStripButton toolStripButton12;
        /// <summary>
        /// A ToolStripComboBox hosts a real ComboBox reachable through its ComboBox property, so
        /// list items go through that property or the Items shortcut on this wrapper.
        /// </summary>
        private System.Windows.Forms.ToolStripComboBox toolStripComboBox1;
        private System.Windows.Forms.ToolStripButton toolStripButton13;
        private System.Windows.Forms.ToolStripMenuItem mnuMaterials;
        private System.Windows.Forms.ToolStripMenuItem mnuStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuWaitingListStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuCtakt;
        private System.Windows.Forms.ToolStripMenuItem mnuTreatmentList;
        private System.Windows.Forms.ToolStripMenuItem mnuChangeLanguage;
        private System.Windows.Forms.ToolStripMenuItem mnuAuthoritySystem;
        private System.Windows.Forms.ToolStripMenuItem menuOpusWeb;
        private System.Windows.Forms.ToolStripMenuItem mnuAppointmentStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuOpusEconomy;
        private System.Windows.Forms.ToolStripMenuItem menuOptAllEmployeesAppointmentbook;
        private System.Windows.Forms.ToolStripMenuItem menuOptActiveEmployeeAppointmentbook;
        private System.Windows.Forms.ToolStripMenuItem mnuPlannerAll;
        private System.Windows.Forms.ToolStripMenuItem mnuPlannerOwn;
        private System.Windows.Forms.ToolStripMenuItem mnuResources;
        private System.Windows.Forms.ToolStripMenuItem mnuPreblock;
        private System.Windows.Forms.ToolStripMenuItem mnuPredefinedBookings;
        private System.Windows.Forms.ToolStripMenuItem mnuAppointmentBookTexts;
        private System.Windows.Forms.ToolStripMenuItem mnuPlannerEmployee;
        private System.Windows.Forms.ToolStripMenuItem mnuSchema;
        private System.Windows.Forms.ToolStripMenuItem menuWatchList;
        private System.Windows.Forms.ToolStripMenuItem mnuWatchListAll;
        private System.Windows.Forms.ToolStripMenuItem mnuAbsenteeAppmnts;
        private System.Windows.Forms.ToolStripMenuItem mnuCancelledAppmnts;
        private System.Windows.Forms.ToolStripMenuItem mnuWatchListWaitingList;
        private System.Windows.Forms.ToolStripMenuItem mnuQCS;
        private System.Windows.Forms.ToolStripMenuItem mnuPlannedTreatment;
        private System.Windows.Forms.ToolStripMenuItem mnuAnnouncement;
        private System.Windows.Forms.Button cmdNBTextRecord;
        private System.Windows.Forms.ToolStripMenuItem mnuRegisterCardFK65;
        private System.Windows.Forms.ToolStripMenuItem mnuEmailSettings;
        /// <summary>
        /// One of several OpusButton fields declared among menu items; declaration position has no
        /// effect on where it is shown.
        /// </summary>
        private OPUS.UI.General.OpusButton cmdFKPatientInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuFKTVR2008List;
        private System.Windows.Forms.ToolStripMenuItem mnuInfoChannel;
        private System.Windows.Forms.ToolStripMenuItem mnuPreDefDentalContract;
        private System.Windows.Forms.ToolStripMenuItem mnuDentalCareContract2008list;
        private System.Windows.Forms.ToolStripMenuItem mnuClaimFK_FK65Plus_Patient;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl08;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl09;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor08;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor09;
        private System.Windows.Forms.ToolStripMenuItem mnuHCP;
        private System.Windows.Forms.ToolStripMenuItem mnuInitialComp1;
        private System.Windows.Forms.ToolStripMenuItem mnuInitialComp2;
        private System.Windows.Forms.ToolStripMenuItem mnuInitialComp2008;
        private System.Windows.Forms.ToolStripMenuItem mnuStartTreatmentPeriod;
        private System.Windows.Forms.ToolStripMenuItem mnuTreatmentPeriod;
        private System.Windows.Forms.ToolStripMenuItem mnuTreatmentPeriodTVR2008;
        private System.Windows.Forms.ToolStripMenuItem mnuRecallSettingsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuExternalServicesThisProvider;
        private System.Windows.Forms.ToolStripMenuItem mnuExternalServicesDatabase;
        private System.Windows.Forms.ToolStripMenuItem mnuExternalServicesBusiness;
        /// <summary>
        /// A ToolStripButton declared apart from the numbered ones, so any loop over the numbered
        /// fields would not include it.
        /// </summary>
        private System.Windows.Forms.ToolStripButton toolStripButtonP2P;
        private System.Windows.Forms.ToolStripMenuItem mnuTreatmentPeriod2;
        private System.Windows.Forms.ToolStripMenuItem recallSettingsToolStripMenuItem;
        /// <summary>
        /// Another OpusButton beside the other _cmd buttons; it must be added to a container's
        /// Controls collection to be shown.
        /// </summary>
        private OPUS.UI.General.OpusButton _cmdCard;
        /// <summary>
        /// Field name used as it stands; it is an ordinary private ToolStripMenuItem.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem hELFOApplikasjonskvitteringerToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuAuthorizationAssignment;
        private System.Windows.Forms.ToolStripMenuItem mnuPaymentSurvey2;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientLockDentalRecord;
        private System.Windows.Forms.ToolStripMenuItem mnuPredefinedMacros;
        private System.Windows.Forms.ToolStripMenuItem mnuPivotReports;
        private System.Windows.Forms.ToolStripMenuItem mnuE_prescription;
        private System.Windows.Forms.ToolStripMenuItem mnuCreateEprescription;
        private System.Windows.Forms.ToolStripMenuItem mnuViewEPrescriptionHistory;
        private System.Windows.Forms.ToolStripMenuItem mnuALVENIA;
        private System.Windows.Forms.ToolStripMenuItem mnuAlveniaStatusSearch;
        private System.Windows.Forms.ToolStripMenuItem mnuAlveniaPatientStatus;
        private System.Windows.Forms.ToolStripMenuItem mnuAlveniaTreatmentGroups;
        private System.Windows.Forms.ToolStripMenuItem mnuAlveniaNewEmployee;
        private System.Windows.Forms.ToolStripMenuItem galbemexSamhandlingLinkToolStripMenuItem;
        /// <summary>
        /// This button and the search button after it are distinct OpusButton fields, each wired on
        /// its own.
        /// </summary>
        private OPUS.UI.General.OpusButton _cmdALVENIAStatus;
        private OPUS.UI.General.OpusButton _cmdALVENIASearch;
        private System.Windows.Forms.ToolStripMenuItem mnuTannlegevakten;
        private OPUS.UI.General.OpusButton cmdPediatric;
        private System.Windows.Forms.ToolStripMenuItem mnuChildrenDentalCareStatistics;
        /// <summary>
        /// The three buttons declared here are separate OpusButton fields; enabling or hiding one
        /// does not affect the others.
        /// </summary>
        private OPUS.UI.General.OpusButton _cmdMessageCentral;
        private OPUS.UI.General.OpusButton _cmdSFMNotifications;
        private OPUS.UI.General.OpusButton _cmdFMNotifications;
        private System.Windows.Forms.ToolStripMenuItem mnuEditTemplates;
        private System.Windows.Forms.ToolStripMenuItem mnuCountyInvoicing;
        private System.Windows.Forms.ToolStripMenuItem mnuEconomicSchedularStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor13;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl13;
        private System.Windows.Forms.ToolStripMenuItem mnuPatientCategoryStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuPrintoutTextsPerBusiness;
        private System.Windows.Forms.ToolStripMenuItem mnuGradientGUI;
        private System.Windows.Forms.ToolStripMenuItem mnuBookingModelList;
        private System.Windows.Forms.ToolStripMenuItem mnuPreblockModelList;
        private System.Windows.Forms.ToolStripMenuItem mnuDeviationStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuBookingCategory;
        private System.Windows.Forms.ToolStripMenuItem userPKILoginListToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuEreceptNorwayStartPatient;
        private System.Windows.Forms.ToolStripMenuItem mnuEreceptNorwayStartInbox;
        private System.Windows.Forms.ToolStripMenuItem mnuEreceptNorwayPresInUse;
        private System.Windows.Forms.ToolStripMenuItem mnuEreceptNorwayStopPatient;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl14;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor14;
        private System.Windows.Forms.ToolStripMenuItem mnuDistrict;
        private System.Windows.Forms.ToolStripMenuItem mnuPerioStatistics;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandSjukra;
        private System.Windows.Forms.ToolStripMenuItem mnuPrescriptionLists;
        private System.Windows.Forms.ToolStripMenuItem mnuPrescriptionListsOwn;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor15;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl15;
        private System.Windows.Forms.ToolStripMenuItem mnuExaminationForm;
        private System.Windows.Forms.ToolStripMenuItem mnuExaminationFormSv3;
        private System.Windows.Forms.ToolStripMenuItem mnuExaminationFormSv3Shm;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl16;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor16;
        private System.Windows.Forms.ToolStripMenuItem mnuChildAllowanceReport;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl17;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor17;
        private System.Windows.Forms.ToolStripMenuItem mnuCredicare;
        private System.Windows.Forms.ToolStripMenuItem mnuListOfPriceLists;
        private System.Windows.Forms.ToolStripMenuItem mnuNhnforkeregSettings;
        /// <summary>
        /// A plain Button, unlike its OpusButton neighbours, so members added by OpusButton are not
        /// available on it.
        /// </summary>
        private System.Windows.Forms.Button cmdTHInsurance;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl18;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor18;
        private System.Windows.Forms.ToolStripMenuItem mnuSveaFinans;
        private System.Windows.Forms.ToolStripMenuItem mnuSNOMED;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl19;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor19;
        private System.Windows.Forms.ToolStripMenuItem menuEmailList;
        private System.Windows.Forms.ToolStripMenuItem mnuEmailSent;
        private System.Windows.Forms.ToolStripMenuItem mnuReprintReconciliation;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl20;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor20;
        private System.Windows.Forms.ToolStripMenuItem mnuPayzmart;
        private System.Windows.Forms.ToolStripMenuItem mnuReconciliation;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor21;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl21;
        private System.Windows.Forms.ToolStripMenuItem mnuPayEx;
        private System.Windows.Forms.ToolStripMenuItem mnuBusinessDimensions;
        /// <summary>
        /// Declared internal rather than private, so any type in the same assembly holding a form
        /// reference can reach this button directly.
        /// </summary>
        internal OPUS.UI.General.OpusButton cmdHelfoInfo;
        private System.Windows.Forms.ToolStripMenuItem mnuSkjemaTandbhdl22;
        private System.Windows.Forms.ToolStripMenuItem mnuSamleregningTrygdekontor22;
        private System.Windows.Forms.ToolStripMenuItem mnuSectraPacs;
        /// <summary>
        /// The separator numbered 3, declared away from the others; its place in a menu comes only
        /// from its index in an Items collection.
        /// </summary>
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandSickFormsAndCertificates;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandInjuryCertificate;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandChangeOfApprovedApplication;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandInquiriesToSjukra;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandConfirmationOfJawProsthesisSurgery;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandReimbursementOfDentalCosts;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandReimbursementOfOrthodonticCosts;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandParticipationInDentalCosts;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandRegistrationInCustomerRegister;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandAdditionalRegistrationInRegister;
        private System.Windows.Forms.ToolStripMenuItem mnuIcelandAgreementBetweenSjukraAndUser;
        private System.Windows.Forms.ToolStripMenuItem mnuSignatureDevice;
        private System.Windows.Forms.ToolStripMenuItem mnuHealthID;
        private System.Windows.Forms.ToolStripMenuItem mnuAccessionNumber;
        private System.Windows.Forms.ToolStripMenuItem mnuRadiographicExamType;
        private System.Windows.Forms.ToolStripMenuItem mnuRadiographicLocation;
        private System.Windows.Forms.ToolStripMenuItem mnuRivr;
        private System.Windows.Forms.ToolStripMenuItem mnuDentalRecordSettings;
        private System.Windows.Forms.ToolStripMenuItem menuSFM;
        private System.Windows.Forms.ToolStripMenuItem mnuSFM;
        private System.Windows.Forms.ToolStripMenuItem mnuSFMEnterprisePortal;
        private System.Windows.Forms.ToolStripMenuItem mnuSFMHealthcarePortal;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator14;
        /// <summary>
        /// Menu item placed between two separators by name; it appears in that spot only if the
        /// separators and item are added in that order.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem mnuSfmSync;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator15;
        private System.Windows.Forms.ToolStripMenuItem mnuSfmResetPin;
        private System.Windows.Forms.ToolStripMenuItem mnuRemoteHelpBeyondTrust;
        #endregion

        #region Dental Record Warning State.
        /// <summary>
        /// The flags in this region come in pairs per warning kind, a waiting flag and an
        /// executed-for-active-patient flag; all are bool fields with no initializer, so every one
        /// starts false.
        /// </summary>
        private bool _dentalRecordWaitingEventsHealth;
        private bool _healthWarningExecutedForActivePatient;
        private bool _dentalRecordWaitingEventsPatientClass;
        private bool _patientClassWarningExecutedForActivePatient;
        private bool _dentalRecordWaitingEventsPatientClass67;
        private bool _patientClass67WarningExecutedForActivePatient;
        private bool _dentalRecordWaitingAlertActiveProvider;
        private bool _AlertActiveProviderExecutedForActivePatient;
        private bool _dentalRecordWaitingEventsXray;
        private bool _xrayWarningExecutedForActivePatient;
        /// <summary>
        /// A single flag with no partner, starting false like the rest of the region.
        /// </summary>
        private bool _activeEmployeeWasRefreshed;
        #endregion

        /// <summary>
        /// With no CharSet given, DllImport uses ANSI marshaling; shell32 exports only
        /// ShellExecuteA and ShellExecuteW, so this binds to ShellExecuteA and strings are passed
        /// as ANSI. It is public static, so callers use frmOPUS.ShellExecute without an instance;
        /// per Win32, a return above 32 means success and 32 or below is an error code (2 is file
        /// not found).
        /// </summary>
        [DllImport("shell32.dll", EntryPoint = "ShellExecute")]
        public static extern int ShellExecute(int hwnd, string lpOperation, string lpFile, string lpParameters, string lpDirectory, int nShowCmd);
    }
}
