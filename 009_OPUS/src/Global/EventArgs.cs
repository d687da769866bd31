/*
 * Defines the event argument objects that parts of the application pass to each other when they
 * raise events. Each class mainly stores the values given to its constructor and exposes them as
 * read/write properties, so a handler can both read and change them. Two classes derive from
 * CancelEventArgs and so also carry a Cancel flag that a handler can set for the raiser to read
 * afterwards. One audit constructor is the exception to plain storage: it reads the active
 * employee, business and customer from the OpusGlobal singleton at the moment it runs.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.Data.Main;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.Global
{
    /// <summary>
    /// Carries an employee ID, plus a business ID and team ID that start at 0. Because it derives
    /// from CancelEventArgs, a handler can set Cancel and the raiser can check it once the event
    /// returns.
    /// </summary>
    public class OpusEmployeeBusinessTeamEventArgs : System.ComponentModel.CancelEventArgs
    {
        private int _employeeID = 0;
        /// <summary>
        /// BusinessID and TeamID are not constructor arguments, so they stay 0 until someone
        /// assigns them through their setters.
        /// </summary>
        private int _businessID = 0;
        private int _teamID = 0;

        public OpusEmployeeBusinessTeamEventArgs(int employeeID)
        {
            _employeeID = employeeID;
        }

        #region Properties

        public int EmployeeID
        {
            get { return _employeeID; }
            set { _employeeID = value; }
        }
        public int BusinessID
        {
            get { return _businessID; }
            set { _businessID = value; }
        }
        public int TeamID
        {
            get { return _teamID; }
            set { _teamID = value; }
        }

        #endregion
    }
    /// <summary>
    /// Describes a customer change. The first two constructors always report AllIsChanged, while
    /// the third takes the change type as an argument. Cancel is inherited from CancelEventArgs.
    /// </summary>
    public class OpusCustomerChangedEventArgs : System.ComponentModel.CancelEventArgs
    {
        private bool _activateProvider = false;
        private bool _v8CustomerChange;
        private bool _activatedFromMessageCentral;
        private enumCustomerChangedType _changedType;

        public OpusCustomerChangedEventArgs(bool activateProvider, bool v8CustomerChange)
        {
            _activateProvider = activateProvider;
            _v8CustomerChange = v8CustomerChange;
            // With no change type given, the change is reported as AllIsChanged.
            _changedType = enumCustomerChangedType.AllIsChanged;
        }

        public OpusCustomerChangedEventArgs(bool activateProvider, bool v8CustomerChange, bool activatedFromMessageCentral)
        {
            _activateProvider = activateProvider;
            _v8CustomerChange = v8CustomerChange;
            _activatedFromMessageCentral = activatedFromMessageCentral;
            _changedType = enumCustomerChangedType.AllIsChanged;
        }

        /// <summary>
        /// This constructor does not take the V8 or message-central flags, so both stay false.
        /// </summary>
        public OpusCustomerChangedEventArgs(bool activateProvider, enumCustomerChangedType changedType)
        {
            _activateProvider = activateProvider;
            _changedType = changedType;
        }

        #region Properties

        public bool ActivateProvider
        {
            get { return _activateProvider; }
            set { _activateProvider = value; }
        }

        public enumCustomerChangedType CustomerChangedType
        {
            get { return _changedType; }
            set { _changedType = value; }
        }

        public bool V8CustomerChange
        {
            get { return _v8CustomerChange; }
            set { _v8CustomerChange = value; }
        }

        public bool ActivatedFromMessageCentral
        {
            get { return _activatedFromMessageCentral; }
            set { _activatedFromMessageCentral = value; }
        }

        #endregion
    }
    /// <summary>
    /// Holds a reference to a DataTable rather than a copy, so row changes a handler makes are
    /// visible to the raiser.
    /// </summary>
    public class OpusSeTVR2008ToothPositionEventArgs : System.EventArgs
    {
        private DataTable _dt;

        public OpusSeTVR2008ToothPositionEventArgs(DataTable dt)
        {
            _dt = dt;
        }

        #region Properties
        public DataTable Dt
        {
            get { return _dt; }
            set { _dt = value; }
        }
        #endregion
    }

    /// <summary>
    /// Pairs a parent form with a condition text. A handler can use the form as the owner of any
    /// window it opens.
    /// </summary>
    public class OpusSeTVR2008ConditionsEventArgs : System.EventArgs
    {
        private Form _parentForm;
        private string _conditionText;

        public OpusSeTVR2008ConditionsEventArgs(Form parentForm, string conditionText)
        {
            _conditionText = conditionText;
            _parentForm = parentForm;
        }

        #region Properties

        public Form ParentForm
        {
            get { return _parentForm; }
            set { _parentForm = value; }
        }

        public string ConditionText
        {
            get { return _conditionText; }
            set { _conditionText = value; }
        }
        #endregion
    }

    /// <summary>
    /// Not an event argument itself; it pairs a record ID with a SeClaimMessageID and is the
    /// element type of OpusTVR2008EventArgs.JIDList.
    /// </summary>
    public class OpusTVR2008ClassType
    {
        private int _recordID;
        private int _seClaimMessageID;

        public OpusTVR2008ClassType(int recordID, int seClaimMessageID)
        {
            _recordID = recordID;
            _seClaimMessageID = seClaimMessageID;
        }

        #region Properties

        public int RecordID
        {
            get { return _recordID; }
            set { _recordID = value; }
        }

        public int SeClaimMessageID
        {
            get { return _seClaimMessageID; }
            set { _seClaimMessageID = value; }
        }

        #endregion
    }

    /// <summary>
    /// Bundles a claim DataSet with counts, flags, a planned treatment date and a claim mode for a
    /// validation request. All nine values must be passed to the constructor, and any of them can
    /// be changed afterwards.
    /// </summary>
    public class OpusTVR2008ValidateRequestEventArgs : System.EventArgs
    {
        private DataSet _dsClaim;
        private int _noOfATBUsage;
        private bool _setTeeth;
        private int _teethCount;
        private int _untreatedTeehCount;
        private bool _resetHighCost;
        /// <summary>
        /// The false initializer is always overwritten, because the constructor assigns the
        /// setPlannedTreatmentDate argument.
        /// </summary>
        private bool _setPlannedTreatmentDate = false;
        private DateTime _plannedTreatmentDate;
        private FKClaimMode _claimMode;

        public OpusTVR2008ValidateRequestEventArgs(DataSet dsClaim, int noOfATBUsage, bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode)
        {
            _dsClaim = dsClaim;
            _noOfATBUsage = noOfATBUsage;
            _setTeeth = setTeeth;
            _teethCount = teethCount;
            _untreatedTeehCount = untreatedTeehCount;
            _resetHighCost = resetHighCost;
            _setPlannedTreatmentDate = setPlannedTreatmentDate;
            // The date is stored even when setPlannedTreatmentDate is false, so the flag is the
            // only indication of whether the date was meant to be applied.
            _plannedTreatmentDate = plannedTreatmentDate;
            _claimMode = claimMode;
        }

        #region Properties
        public DataSet DsClaim
        {
            get { return _dsClaim; }
            set { _dsClaim = value; }
        }
        public int NoOfATBUsage
        {
            get { return _noOfATBUsage; }
            set { _noOfATBUsage = value; }
        }
        public bool SetTeeth
        {
            get { return _setTeeth; }
            set { _setTeeth = value; }
        }
        public int TeethCount
        {
            get { return _teethCount; }
            set { _teethCount = value; }
        }
        public int UntreatedTeehCount
        {
            get { return _untreatedTeehCount; }
            set { _untreatedTeehCount = value; }
        }
        public bool ResetHighCost
        {
            get { return _resetHighCost; }
            set { _resetHighCost = value; }
        }

        public bool SetPlannedTreatmentDate
        {
            get { return _setPlannedTreatmentDate; }
            set { _setPlannedTreatmentDate = value; }
        }

        public DateTime PlannedTreatmentDate
        {
            get { return _plannedTreatmentDate; }
            set { _plannedTreatmentDate = value; }
        }
        public FKClaimMode ClaimMode
        {
            get { return _claimMode; }
            set { _claimMode = value; }
        }

        #endregion
    }

    public class OpusTVR2008ListEventArgs : System.EventArgs
    {
        private string _clinicNo;

        public OpusTVR2008ListEventArgs(string clinicNo)
        {
            _clinicNo = clinicNo;
        }
    }
    /// <summary>
    /// Carries a statistical-visit flag and a clinic ID held as a string, together with the
    /// optional IsStartedFromElderix flag.
    /// </summary>
    public class OpenTVR008ListEventArgs : System.EventArgs
    {
        private bool _isStatisticalVisitMode;
        private string _clinicID;
        private bool _isStartedFromElderix;

        /// <summary>
        /// isStartedFromElderix is optional and defaults to false, so existing two-argument callers
        /// keep compiling.
        /// </summary>
        public OpenTVR008ListEventArgs(bool isStatisticalVisitMode, string clinicID, bool isStartedFromElderix = false)
        {
            _isStatisticalVisitMode = isStatisticalVisitMode;
            _clinicID = clinicID;
            _isStartedFromElderix = isStartedFromElderix;
        }

        #region Properties

        public bool IsStatisticalVisitMode
        {
            get { return _isStatisticalVisitMode; }
            set { _isStatisticalVisitMode = value; }
        }
        public string ClinicID
        {
            get { return _clinicID; }
            set { _clinicID = value; }
        }

        public bool IsStartedFromElderix
        {
            get { return _isStartedFromElderix; }
            set { _isStartedFromElderix = value; }
        }
        #endregion
    }

    /// <summary>
    /// Identifies claim messages in one of two ways: a list of record/message pairs, or a single
    /// SeClaimMessageID. Each constructor fills only one of these, so the other is left at null
    /// (the list) or 0 (the ID).
    /// </summary>
    public class OpusTVR2008EventArgs : System.EventArgs
    {
        private List<OpusTVR2008ClassType> _jIDList;
        /// <summary>
        /// Both constructors overwrite this LiveMode default with their claimMode argument, so it
        /// only applies if a later constructor leaves the field unset.
        /// </summary>
        private FKClaimMode _claimMode = FKClaimMode.LiveMode;
        private PatientHandler _patientHandler;
        private int _seClaimMessageID;

        public OpusTVR2008EventArgs(List<OpusTVR2008ClassType> jIDList, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            _jIDList = jIDList;
            _patientHandler = patientHandler;
            _claimMode = claimMode;

        }

        /// <summary>
        /// Leaves JIDList null, so handlers that iterate the list must check for null when this
        /// constructor was used.
        /// </summary>
        public OpusTVR2008EventArgs(int seClaimMessageID, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            _seClaimMessageID = seClaimMessageID;
            _patientHandler = patientHandler;
            _claimMode = claimMode;
        }

        #region Properties

        public List<OpusTVR2008ClassType> JIDList
        {
            get { return _jIDList; }
            set { _jIDList = value; }
        }
        public FKClaimMode ClaimMode
        {
            get { return _claimMode; }
            set { _claimMode = value; }
        }
        public int SeClaimMessageID
        {
            set { _seClaimMessageID = value; }
            get { return _seClaimMessageID; }
        }
        public PatientHandler PatientHandler
        {
            get { return _patientHandler; }
            set { _patientHandler = value; }
        }

        #endregion
    }

    /// <summary>
    /// Tells a handler whether to show a dialog and which patient it concerns.
    /// </summary>
    public class OpusFormEventArgs : System.EventArgs
    {
        private bool _displayDialog;
        private int _patientID;

        public OpusFormEventArgs(bool displayDialog, int patientID)
        {
            _displayDialog = displayDialog;
            _patientID = patientID;
        }

        #region Properties
        public bool DisplayDialog
        {
            get { return _displayDialog; }
            set { _displayDialog = value; }
        }

        public int PatientID
        {
            get { return _patientID; }
            set { _patientID = value; }
        }
        #endregion
    }

    /// <summary>
    /// Unlike the other classes here, it exposes its values as public fields rather than
    /// properties, and handlers read and write the fields directly.
    /// </summary>
    public class OpusRecallEventArgs : System.EventArgs
    {
        public bool _displayDialog;
        public int _patientID;
        public DateTime _bookingDate;

        public OpusRecallEventArgs(bool displayDialog, int patientID, DateTime bookingDate)
        {
            _displayDialog = displayDialog;
            _patientID = patientID;
            _bookingDate = bookingDate;
        }
    }

    /// <summary>
    /// Carries one audit entry: the acting employee, the business and the patient, plus the table,
    /// record, code, type, event, severity, comment and a flag that asks for the session ID to be
    /// set.
    /// </summary>
    public class OpusAuditEventArgs : System.EventArgs
    {
        private Int32 _employeeID;
        private Int32 _businessID;
        private Int32 _patientID;
        private AuditTable _tableID;
        private Int32 _recordID;
        private Int32 _codeID;
        private AuditType _typeID;
        private AuditEvent _eventID;
        private AuditSeverity _severityID;
        private String _comment;
        private bool _setSessionID;

        /// <summary>
        /// Only the event and severity are required. The optional arguments fall back to None, an
        /// empty comment, 0 for the IDs, and false for the session flag.
        /// </summary>
        public OpusAuditEventArgs(
            AuditEvent auditEvent,
            AuditSeverity severityID,
            AuditType auditType = AuditType.None,
            string comment = "",
            AuditTable tableID = AuditTable.None,
            int recordID = 0,
            int codeID = 0,
            bool setSessionID = false)
        {
            // The actor IDs are captured when this constructor runs, so switching the active
            // employee, business or customer later does not change an audit object that already
            // exists.
            OpusGlobal opusGlobalInstance = OpusGlobal.Instance();

            // If ActiveEmployee, ActiveBusiness or ActiveCustomer is null, these member accesses
            // throw NullReferenceException.
            _employeeID = opusGlobalInstance.ActiveEmployee.ActorID;
            _businessID = opusGlobalInstance.ActiveBusiness.ActorID;
            _patientID = opusGlobalInstance.ActiveCustomer.ActorID;
            _tableID = tableID;
            _recordID = recordID;
            _codeID = codeID;
            _typeID = auditType;
            _eventID = auditEvent;
            _severityID = severityID;
            _comment = comment;
            _setSessionID = setSessionID;
        }

        /// <summary>
        /// Use this constructor when the audit must name actors other than the currently active
        /// ones, for example before a login has set them.
        /// </summary>
        /// <summary>The same for the callers that name no session (056's main window): the session ID is not set.</summary>
        public OpusAuditEventArgs(Int32 employeeID, Int32 businessID, Int32 patientID, AuditTable tableID, Int32 recordID, Int32 codeID, AuditType typeID, AuditEvent eventID, AuditSeverity severityID, String comment)
            : this(employeeID, businessID, patientID, tableID, recordID, codeID, typeID, eventID, severityID, comment, false)
        {
        }

        /// <summary>
        /// Reads nothing from OpusGlobal; every field comes straight from the arguments, including
        /// setSessionID.
        /// </summary>
        public OpusAuditEventArgs(Int32 employeeID, Int32 businessID, Int32 patientID, AuditTable tableID, Int32 recordID, Int32 codeID, AuditType typeID, AuditEvent eventID, AuditSeverity severityID, String comment, bool setSessionID)
        {
            _employeeID = employeeID;
            _businessID = businessID;
            _patientID = patientID;
            _tableID = tableID;
            _recordID = recordID;
            _codeID = codeID;
            _typeID = typeID;
            _eventID = eventID;
            _severityID = severityID;
            _comment = comment;
            _setSessionID = setSessionID;
        }

        #region Properties

        public bool SetSessionID
        {
            set { _setSessionID = value; }
            get { return _setSessionID; }
        }
        public string Comment { set { _comment = value; } get { return _comment; } }

        public OPUS.Main.AuditSeverity SeverityID
        {
            set { _severityID = value; }
            get { return _severityID; }
        }

        public OPUS.Main.AuditEvent EventID
        {
            set { _eventID = value; }
            get { return _eventID; }
        }

        public OPUS.Main.AuditType TypeID
        {
            set { _typeID = value; }
            get { return _typeID; }
        }

        public int CodeID
        {
            set { _codeID = value; }
            get { return _codeID; }
        }

        public int RecordID
        {
            set { _recordID = value; }
            get { return _recordID; }
        }

        public OPUS.Main.AuditTable TableID
        {
            set { _tableID = value; }
            get { return _tableID; }
        }

        public Int32 EmployeeID
        {
            set { _employeeID = value; }
            get { return _employeeID; }
        }

        public Int32 BusinessID
        {
            set { _businessID = value; }
            get { return _businessID; }
        }

        public Int32 PatientID
        {
            set { _patientID = value; }
            get { return _patientID; }
        }

        #endregion
    }

    /// <summary>
    /// Holds a start mode as a plain int. The enum constructor below casts its argument to int and
    /// delegates here.
    /// </summary>
    public class OpusAnnouncementEventArgs : System.EventArgs
    {
        private int _startMode;

        public OpusAnnouncementEventArgs(int startMode)
        {
            _startMode = startMode;
        }

        // The announcement menu of 056's main window passes the kind of announcement (022 AnnouncementType) as its start mode.
        public OpusAnnouncementEventArgs(OPUS.BusinessLogic.Entities.AnnouncementType startMode)
            : this((int)startMode)
        {
        }

        #region Properties
        public int StartMode
        {
            get { return _startMode; }
            set { _startMode = value; }
        }
        #endregion


    }
    /// <summary>
    /// Carries everything a recall-booking form needs: a parent form, a From/To date range, a
    /// DataSet, a flag for booking on behalf of another employee, and an optional booking-model
    /// row.
    /// </summary>
    public class OpusBookRecallFormEventArgs : System.EventArgs
    {
        private Form _parentForm;
        private DateTime _dtmBookFrom;
        private DateTime _dtmBookTo;
        private DataSet _ds;
        private bool _recallOtherEmployee;
        private DataRow _overrideBookingModel;

        /// <summary>
        /// The constructor does not set this, so it is true unless a caller assigns false after
        /// construction.
        /// </summary>
        public bool SendToUnverifiedGuardians { get; set; } = true;
        public OpusBookRecallFormEventArgs(Form parentForm, DateTime dtmBookFrom, DateTime dtmBookTo, DataSet ds, bool recallOtherEmployee, DataRow overrideBookingModel)
        {
            _parentForm = parentForm;
            _dtmBookFrom = dtmBookFrom;
            _dtmBookTo = dtmBookTo;
            _ds = ds;
            _recallOtherEmployee = recallOtherEmployee;
            _overrideBookingModel = overrideBookingModel;
        }

        #region Properties

        public Form ParentForm
        {
            get { return _parentForm; }
            set { _parentForm = value; }
        }

        public DataSet DS
        {
            get { return _ds; }
            set { _ds = value; }
        }

        public DateTime DtmBookFrom
        {
            get { return _dtmBookFrom; }
            set { _dtmBookFrom = value; }
        }

        public DateTime DtmBookTo
        {
            get { return _dtmBookTo; }
            set { _dtmBookTo = value; }
        }

        public bool RecallOtherEmployee
        {
            get
            {
                return _recallOtherEmployee;
            }
            set
            {
                _recallOtherEmployee = value;
            }
        }

        /// <summary>
        /// The setter is private and within this class only the constructor assigns it, so the
        /// booking-model row is fixed once the object has been created.
        /// </summary>
        public DataRow OverrideBookingModel { get => _overrideBookingModel; private set => _overrideBookingModel = value; }

        #endregion
    }
    /// <summary>
    /// Describes a booking to create. The date, hour and minute are kept as separate values, next
    /// to the duration, the category GUID, the recall GUID, the patient, the resource and an
    /// optional booking-model row.
    /// </summary>
    public class OpusCreateBookingEventArgs : System.EventArgs
    {
        private Form _parentForm;

        private DateTime _bookingDate;
        private string _bookingCategoryGUID;
        private int _hour;
        private int _minute;
        private int _duration;
        private String _description;
        private bool _personalBooking;
        private DataRow _drBookingModel;
        private Patient _patient;
        private String _recallGUID;
        private object _resource;

        /// <summary>
        /// The parameter order differs from the field order: patient and recallGUID come right
        /// after parentForm, and resource comes before personalBooking. Check positions carefully
        /// when adding a call.
        /// </summary>
        public OpusCreateBookingEventArgs(Form parentForm, Patient patient, String recallGUID, DateTime bookingDate, string bookingCategoryGUID, int hour, int minute, int duration, String description, object resource,
            bool personalBooking, DataRow drBookingModel)
        {
            _parentForm = parentForm;
            _bookingDate = bookingDate;
            _bookingCategoryGUID = bookingCategoryGUID;
            _hour = hour;
            _minute = minute;
            _duration = duration;
            _description = description;
            _personalBooking = personalBooking;
            _drBookingModel = drBookingModel;
            _patient = patient;
            _recallGUID = recallGUID;
            // The resource is typed as object, so handlers must cast it to whatever type the
            // caller passed in.
            _resource = resource;
        }

        #region Properties
        public Form ParentForm
        {
            get { return _parentForm; }
            set { _parentForm = value; }
        }

        public object Resource
        {
            get { return _resource; }
            set { _resource = value; }
        }

        public String RecallGUID
        {
            get { return _recallGUID; }
            set { _recallGUID = value; }
        }
        public Patient Patient
        {
            get { return _patient; }
            set { _patient = value; }
        }
        public DateTime BookingDate
        {
            get { return _bookingDate; }
            set { _bookingDate = value; }
        }
        public string BookingCategoryGUID
        {
            get { return _bookingCategoryGUID; }
            set { _bookingCategoryGUID = value; }
        }
        public int Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }
        public int Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }
        public int Duration
        {
            get { return _duration; }
            set { _duration = value; }
        }
        public String Description
        {
            get { return _description; }
            set { _description = value; }
        }
        public bool PersonalBooking
        {
            get { return _personalBooking; }
            set { _personalBooking = value; }
        }
        public DataRow DrBookingModel
        {
            get { return _drBookingModel; }
            set { _drBookingModel = value; }
        }
        #endregion
    }

    /// <summary>
    /// Describes a search request: which actor type to search, whether to switch into search or
    /// activate mode, and the field, term and search type. searchType defaults to
    /// SearchType.Standard when omitted.
    /// </summary>
    public class OpusSearchEventArgs : System.EventArgs
    {
        private bool _changeSearch;
        private bool _activateMode;
        private ActorType _typeOfActor;
        private String _searchField;
        private String _searchTerm;
        private SearchType _searchType;

        public OpusSearchEventArgs(ActorType typeOfActor, bool activateMode, bool changeSearch, string searchField, string searchTerm, SearchType searchType = SearchType.Standard)
        {
            _changeSearch = changeSearch;
            _activateMode = activateMode;
            _typeOfActor = typeOfActor;
            _searchField = searchField;
            _searchTerm = searchTerm;
            _searchType = searchType;
        }

        #region Properties

        public bool ChangeSearch
        {
            get { return _changeSearch; }
            set { _changeSearch = value; }
        }

        public bool ActivateMode
        {
            get { return _activateMode; }
            set { _activateMode = value; }
        }

        public ActorType TypeOfActor
        {
            get { return _typeOfActor; }
            set { _typeOfActor = value; }
        }

        public String SearchField
        {
            get { return _searchField; }
            set { _searchField = value; }
        }

        public String SearchTerm
        {
            get { return _searchTerm; }
            set { _searchTerm = value; }
        }

        public SearchType SearchType
        {
            get { return _searchType; }
            set { _searchType = value; }
        }

        #endregion
    }

    /// <summary>
    /// Carries either one DataRecord or an ArrayList of records. Each constructor sets only one of
    /// them and leaves the other null.
    /// </summary>
    public class OpusRecordEventArgs : System.EventArgs
    {
        private DataRecord _objRecord;
        private System.Collections.ArrayList _objRecords;

        public OpusRecordEventArgs(DataRecord objRecord)
        {
            _objRecord = objRecord;
        }

        public OpusRecordEventArgs(System.Collections.ArrayList objRecords)
        {
            _objRecords = objRecords;
        }

        #region Properties

        public DataRecord ObjRecord
        {
            get { return _objRecord; }
            set { _objRecord = value; }
        }

        public System.Collections.ArrayList ObjRecords
        {
            get { return _objRecords; }
            set { _objRecords = value; }
        }

        #endregion
    }
    /// <summary>
    /// Carries a communication template's format, type, settings and content DataSet. The header,
    /// address, content and footer strings are not constructor arguments, so they start as null and
    /// are filled in through their setters.
    /// </summary>
    public class OpusCommunicationDocumentEventArgs : System.EventArgs
    {
        private CommunicationTemplateFormat _templateFormat;
        private CommunicationTemplateType _templateType;
        private CommunicationTemplateSettings _templateSettings;

        private String _strHeader;

        private String _strAddress;

        private String _strContent;

        private String _strFooter;

        private DataSet _dsContent;

        public OpusCommunicationDocumentEventArgs(CommunicationTemplateFormat templateFormat, CommunicationTemplateType templateType, CommunicationTemplateSettings templateSettings, DataSet dsContent)
        {
            _templateFormat = templateFormat;
            _templateType = templateType;
            _templateSettings = templateSettings;
            _dsContent = dsContent;
        }

        #region Properties
        /// <summary>
        /// Content returns the DataSet passed to the constructor, while StrContent is a separate
        /// string field; the two are not linked.
        /// </summary>
        public DataSet Content
        {
            get { return _dsContent; }
            set { _dsContent = value; }
        }
        public CommunicationTemplateFormat TemplateFormat
        {
            get { return _templateFormat; }
            set { _templateFormat = value; }
        }

        public CommunicationTemplateType TemplateType
        {
            get { return _templateType; }
            set { _templateType = value; }
        }

        public CommunicationTemplateSettings TemplateSettings
        {
            get { return _templateSettings; }
            set { _templateSettings = value; }
        }

        /// <summary>
        /// The header string is exposed under the name StrHeaderx.
        /// </summary>
        public String StrHeaderx
        {
            get { return _strHeader; }
            set { _strHeader = value; }
        }

        public String StrAddress
        {
            get { return _strAddress; }
            set { _strAddress = value; }
        }

        public String StrContent
        {
            get { return _strContent; }
            set { _strContent = value; }
        }

        public String StrFooter
        {
            get { return _strFooter; }
            set { _strFooter = value; }
        }

        #endregion
    }
}
